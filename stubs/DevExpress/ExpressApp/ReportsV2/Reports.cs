// Stand-in for the vendor framework (DevExpress XAF Reports V2): the report storage over ReportDataV2 objects and the preview service.
using DevExpress.XtraReports.UI;

namespace DevExpress.ExpressApp.ReportsV2 {
    /// <summary>A stored report: its name, layout and the type of the objects it shows.</summary>
    public interface IReportDataV2 {
        string DisplayName { get; set; }
        byte[] Content { get; set; }
        Type DataType { get; set; }
        bool IsInplaceReport { get; set; }
    }

    public sealed class ReportsModuleV2 : ModuleBase {
        public ReportsModuleV2() { AdditionalControllerTypes.Add(typeof(ReportServiceController)); }
        public ReportDataSourceHelper ReportsDataSourceHelper { get; } = new();
        public ReportsOptions Options { get; } = new();
    }

    public enum ReportStoreModes { XML, DOM }

    /// <summary>How reports are kept: the class of the stored reports and the layout format.</summary>
    public class ReportsOptions {
        public bool EnableInplaceReports { get; set; }
        public Type ReportDataType { get; set; } = typeof(global::DevExpress.Persistent.BaseImpl.ReportDataV2);
        public ReportStoreModes ReportStoreMode { get; set; } = ReportStoreModes.XML;
    }

    public class BeforeShowPreviewEventArgs : EventArgs {
        public BeforeShowPreviewEventArgs(XtraReport report) { Report = report; }
        public XtraReport Report { get; }
    }

    public sealed class ReportDataSourceHelper {
        public event EventHandler<BeforeShowPreviewEventArgs> BeforeShowPreview;
        internal void OnBeforeShowPreview(XtraReport report) => BeforeShowPreview?.Invoke(this, new BeforeShowPreviewEventArgs(report));
    }

    /// <summary>Keeps report layouts in report data objects and finds them again by handle.</summary>
    public interface IReportStorage {
        void SaveReport(IReportDataV2 reportData, XtraReport report);
        XtraReport LoadReport(IReportDataV2 reportData);
        string GetReportContainerHandle(IReportDataV2 reportData);
        IReportDataV2 GetReportDataByHandle(string reportContainerHandle);
    }

    /// <summary>The layout is the report data's Content; the handle is the report data's type and key.</summary>
    public class ReportStorage : IReportStorage {
        readonly Func<Type, IObjectSpace> objectSpaceFactory;

        public ReportStorage(Func<Type, IObjectSpace> objectSpaceFactory) { this.objectSpaceFactory = objectSpaceFactory; }

        public void SaveReport(IReportDataV2 reportData, XtraReport report) {
            using var stream = new MemoryStream();
            report.SaveLayout(stream);
            reportData.Content = stream.ToArray();
        }

        public XtraReport LoadReport(IReportDataV2 reportData) {
            var report = new XtraReport();
            if (reportData.Content is { Length: > 0 } content) using (var stream = new MemoryStream(content)) report.LoadLayout(stream);
            return report;
        }

        public string GetReportContainerHandle(IReportDataV2 reportData) {
            var type = reportData.GetType();
            var space = objectSpaceFactory(type);
            return type.AssemblyQualifiedName + "|" + space.GetKeyValue(space.GetObject(reportData));
        }

        public IReportDataV2 GetReportDataByHandle(string reportContainerHandle) {
            var cut = reportContainerHandle.LastIndexOf('|');
            var type = Type.GetType(reportContainerHandle.Substring(0, cut), true);
            var space = objectSpaceFactory(type);
            var keyType = space.TypesInfo.FindTypeInfo(type).KeyMember.MemberType;
            var keyText = reportContainerHandle.Substring(cut + 1);
            object key = keyType == typeof(Guid) ? Guid.Parse(keyText) : Convert.ChangeType(keyText, keyType);
            return (IReportDataV2)space.GetObjectByKey(type, key);
        }
    }

    /// <summary>
    /// Shows the preview of a stored report: the layout is loaded, its data source is the objects of the report's data
    /// type (read in an object space of their own), BeforeShowPreview lets handlers set parameters, then the shell shows it.
    /// </summary>
    public class ReportServiceController : WindowController {
        public XtraReport ShowPreview(string reportContainerHandle) {
            var storage = (IReportStorage)Application.ServiceProvider.GetService(typeof(IReportStorage));
            var reportData = storage.GetReportDataByHandle(reportContainerHandle);
            var report = storage.LoadReport(reportData);
            var dataType = reportData.DataType ?? (report.ObjectTypeName is { } name ? Application.TypesInfo.FindTypeInfo(name)?.Type : null);
            if (dataType != null && report.DataSource is null) report.DataSource = Application.CreateObjectSpace(dataType).GetObjects(dataType);
            Application.Modules.FindModule<ReportsModuleV2>()?.ReportsDataSourceHelper.OnBeforeShowPreview(report);
            ShowPreviewCore(report);
            return report;
        }

        protected virtual void ShowPreviewCore(XtraReport report) => Application.ShowViewStrategy.ShowReportPreview(report);
    }
}
