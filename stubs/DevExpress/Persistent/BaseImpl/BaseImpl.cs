// Stand-in for the vendor framework (DevExpress.Persistent.BaseImpl): the ready-made persistent classes (base object, files, reports, model differences, audit).
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.Xpo;

namespace DevExpress.Persistent.BaseImpl {
    /// <summary>A persistent object keyed by a Guid made when the object is new.</summary>
    [NonPersistent]
    public abstract class BaseObject : XPCustomObject {
        Guid oid = Guid.NewGuid();

        protected BaseObject(Session session) : base(session) { }

        [Key(false), Browsable(false)]
        public Guid Oid {
            get => oid;
            set => SetPropertyValue(nameof(Oid), ref oid, value);
        }
    }

    /// <summary>A file kept in the database: its name and bytes.</summary>
    [DefaultProperty(nameof(FileName))]
    public class FileData : BaseObject {
        string fileName;
        public FileData(Session session) : base(session) { }

        [Size(260)]
        public string FileName { get => fileName; set => SetPropertyValue(nameof(FileName), ref fileName, value); }

        [Size(SizeAttribute.Unlimited), Delayed(true)]
        public byte[] Content {
            get => GetDelayedPropertyValue<byte[]>(nameof(Content));
            set => SetDelayedPropertyValue(nameof(Content), value);
        }

        public int Size => Content?.Length ?? 0;

        public void SaveToStream(Stream stream) {
            var content = Content ?? [];
            stream.Write(content, 0, content.Length);
        }

        public override string ToString() => FileName;
    }

    /// <summary>A business object that is one attached file.</summary>
    [NonPersistent]
    public abstract class FileAttachmentBase : BaseObject {
        FileData file;
        protected FileAttachmentBase(Session session) : base(session) { }

        [Aggregated, ExpandObjectMembers(ExpandObjectMembers.Never)]
        public FileData File { get => file; set => SetPropertyValue(nameof(File), ref file, value); }
    }

    /// <summary>A stored report layout.</summary>
    [XafDisplayName("Report")]
    public class ReportDataV2 : BaseObject, IReportDataV2 {
        string displayName;
        string dataTypeName;
        bool isInplaceReport;
        public ReportDataV2(Session session) : base(session) { }

        public string DisplayName { get => displayName; set => SetPropertyValue(nameof(DisplayName), ref displayName, value); }

        [Size(SizeAttribute.Unlimited), Delayed(true)]
        public byte[] Content {
            get => GetDelayedPropertyValue<byte[]>(nameof(Content));
            set => SetDelayedPropertyValue(nameof(Content), value);
        }

        [Size(512)]
        public string DataTypeName { get => dataTypeName; set => SetPropertyValue(nameof(DataTypeName), ref dataTypeName, value); }

        [NonPersistent]
        public Type DataType {
            get => string.IsNullOrEmpty(DataTypeName) ? null : AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(DataTypeName, false)).FirstOrDefault(t => t != null);
            set => DataTypeName = value?.FullName;
        }

        public bool IsInplaceReport { get => isInplaceReport; set => SetPropertyValue(nameof(IsInplaceReport), ref isInplaceReport, value); }
    }

    /// <summary>A user's changes to the application model.</summary>
    public class ModelDifference : BaseObject {
        string userId;
        public ModelDifference(Session session) : base(session) { }

        [Size(100)]
        public string UserId { get => userId; set => SetPropertyValue(nameof(UserId), ref userId, value); }

        [Association("ModelDifference-Aspects"), Aggregated]
        public XPCollection<ModelDifferenceAspect> Aspects => GetCollection<ModelDifferenceAspect>();
    }

    public class ModelDifferenceAspect : BaseObject {
        ModelDifference owner;
        public ModelDifferenceAspect(Session session) : base(session) { }

        [Association("ModelDifference-Aspects")]
        public ModelDifference Owner { get => owner; set => SetPropertyValue(nameof(Owner), ref owner, value); }
    }

    /// <summary>One recorded change of an audited object.</summary>
    public class AuditDataItemPersistent : BaseObject {
        string userId;
        public AuditDataItemPersistent(Session session) : base(session) { }

        [Size(100)]
        public string UserId { get => userId; set => SetPropertyValue(nameof(UserId), ref userId, value); }
    }

    /// <summary>The audited object a change record points at.</summary>
    public class AuditedObjectWeakReference : BaseObject {
        public AuditedObjectWeakReference(Session session) : base(session) { }
    }

    /// <summary>A scheduler event.</summary>
    public class Event : BaseObject {
        public Event(Session session) : base(session) { }
    }

    /// <summary>A scheduler resource.</summary>
    public class Resource : BaseObject {
        public Resource(Session session) : base(session) { }
    }

    /// <summary>A node of a category tree.</summary>
    public class HCategory : BaseObject {
        public HCategory(Session session) : base(session) { }
    }
}

namespace DevExpress.Persistent.BaseImpl.Xpo {
    // Imported by the module, nothing in it is called; the type only makes the namespace exist in this assembly.
    static class NamespaceMarker { }
}
