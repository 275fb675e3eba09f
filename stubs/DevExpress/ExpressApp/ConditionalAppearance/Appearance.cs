// Stand-in for the vendor framework (DevExpress XAF Conditional Appearance): appearance rules on classes and members, applied by the shell.
using DevExpress.Drawing;
using DevExpress.ExpressApp.Editors;

namespace DevExpress.ExpressApp.ConditionalAppearance {
    public sealed class ConditionalAppearanceModule : ModuleBase { }

    /// <summary>
    /// A rule: while <see cref="Criteria"/> fits the object, the <see cref="TargetItems"/> (members or layout items,
    /// ';'-separated, "*" for all; the member the attribute stands on by default) in the <see cref="Context"/> views
    /// get these colours, font style, visibility or enabled state.
    /// </summary>
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Method, AllowMultiple = true, Inherited = true)]
    public sealed class AppearanceAttribute : Attribute {
        public AppearanceAttribute(string id) { Id = id; }
        public AppearanceAttribute(string id, string criteria) : this(id) { Criteria = criteria; }
        public string Id { get; }
        public string Criteria { get; set; }
        public string TargetItems { get; set; }
        /// <summary>"ViewItem" (default), "LayoutItem" or "Action".</summary>
        public string AppearanceItemType { get; set; } = "ViewItem";
        /// <summary>"Any" (default), "DetailView", "ListView", or view ids separated by ';'.</summary>
        public string Context { get; set; } = "Any";
        public string FontColor { get; set; }
        public string BackColor { get; set; }
        public DXFontStyle FontStyle { get; set; }
        public ViewItemVisibility Visibility { get; set; } = ViewItemVisibility.Show;
        public bool Enabled { get; set; } = true;
        /// <summary>Rules with a higher priority win where several set the same item.</summary>
        public int Priority { get; set; }
    }
}
