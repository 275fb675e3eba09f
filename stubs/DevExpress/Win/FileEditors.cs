// Stand-in for the vendor framework (DevExpress XAF for Windows Forms): the editors of an attached file (FileData) and of an image kept as bytes, plain Windows Forms controls.
using System.Drawing;
using System.Windows.Forms;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;

namespace DevExpress.ExpressApp.Win.Editors {
    /// <summary>An attached file: its name and size, and a button that loads a file from disk into a new file object of the member.</summary>
    public class FileDataPropertyEditor : WinPropertyEditor {
        readonly TextBox name = new() { ReadOnly = true, Width = 300 };
        readonly Button load = new() { Text = "Učitaj…", AutoSize = true };

        public FileDataPropertyEditor(IMemberInfo member) : base(member) { }

        protected override Control CreateControlCore() {
            var panel = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = Padding.Empty };
            load.Click += (s, e) => Load();
            panel.Controls.Add(name);
            panel.Controls.Add(load);
            return panel;
        }

        void Load() {
            using var dialog = new OpenFileDialog { Title = Caption };
            if (dialog.ShowDialog(Control.FindForm()) != DialogResult.OK) return;
            var file = (FileData)View.ObjectSpace.CreateObject(MemberInfo.MemberType);
            file.FileName = Path.GetFileName(dialog.FileName);
            file.Content = File.ReadAllBytes(dialog.FileName);
            Write(file);
            ReadValue();
        }

        protected override void ShowValue(object value) =>
            name.Text = value is FileData { FileName: var fileName } file ? $"{fileName} ({file.Size:N0} B)" : "";

        public override void SetReadOnly(bool readOnly) => load.Enabled = !readOnly;
    }

    /// <summary>An image kept as bytes ([ImageEditor]): shown in its fixed size; when editable, a button loads an image file.</summary>
    public class ImagePropertyEditor : WinPropertyEditor {
        readonly PictureBox picture = new() { SizeMode = PictureBoxSizeMode.Zoom, BorderStyle = BorderStyle.FixedSingle };
        readonly Button load = new() { Text = "Učitaj…", AutoSize = true };

        public ImagePropertyEditor(IMemberInfo member) : base(member) { }

        protected override Control CreateControlCore() {
            var size = MemberInfo.FindAttribute<ImageEditorAttribute>();
            picture.Size = new Size(size?.DetailViewImageEditorFixedWidth is > 0 and var w ? w : 200, size?.DetailViewImageEditorFixedHeight is > 0 and var h ? h : 120);
            var panel = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = Padding.Empty };
            load.Click += (s, e) => {
                using var dialog = new OpenFileDialog { Title = Caption, Filter = "Slike|*.png;*.jpg;*.jpeg;*.bmp;*.gif|Sve datoteke|*.*" };
                if (dialog.ShowDialog(Control.FindForm()) != DialogResult.OK) return;
                Write(File.ReadAllBytes(dialog.FileName));
                ReadValue();
            };
            panel.Controls.Add(picture);
            if (IsEditable) panel.Controls.Add(load);
            return panel;
        }

        protected override void ShowValue(object value) {
            var old = picture.Image;
            picture.Image = null;
            old?.Dispose();
            if (value is not byte[] { Length: > 0 } bytes) return;
            try { using var stream = new MemoryStream(bytes); using var image = Image.FromStream(stream); picture.Image = new Bitmap(image); } catch (Exception) { }
        }

        public override void SetReadOnly(bool readOnly) => load.Enabled = !readOnly;
    }
}
