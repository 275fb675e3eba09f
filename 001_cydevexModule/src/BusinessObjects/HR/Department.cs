/*
 * Represents a department with a required default name, optional English and German names, a
 * description and an active flag that is set for new records. Its display text comes from
 * LocalizedDisplayName, which picks a name by the current thread's UI culture and falls back to
 * the other names when the preferred one is blank.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using System.Threading;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.HR;

[XafDisplayName("Odjel")]
[DefaultProperty(nameof(LocalizedDisplayName))]
[ImageName("BO_Department")]
[Persistent("HR_Department")]
public class Department : cydevexBaseObject {
    public Department(Session session)
        : base(session) {
    }
    string _Name;
    [XafDisplayName("Naziv")]
    [ToolTip("Unesite naziv odjela")]
    [RuleRequiredField(DefaultContexts.Save)]
    public string Name {
        get { return _Name; }
        set { SetPropertyValue(nameof(Name), ref _Name, value); }
    }

    string _NameEn;
    [XafDisplayName("Naziv Engleski")]
    [ToolTip("Unesite naziv odjela na Engleskom")]
    public string NameEn {
        get { return _NameEn; }
        set { SetPropertyValue(nameof(NameEn), ref _NameEn, value); }
    }

    string _NameDe;
    [XafDisplayName("Naziv Njemački")]
    [ToolTip("Unesite naziv odjela na Njemačkom")]
    public string NameDe {
        get { return _NameDe; }
        set { SetPropertyValue(nameof(NameDe), ref _NameDe, value); }
    }

    bool _IsActive;
    [XafDisplayName("Aktivan")]
    [ToolTip("Označite ako je odjel aktivan")]
    public bool IsActive {
        get { return _IsActive; }
        set { SetPropertyValue(nameof(IsActive), ref _IsActive, value); }
    }

    string _Description;
    [XafDisplayName("Opis")]
    [ToolTip("Unesite opis odjela")]
    public string Description {
        get {
            return _Description;
        }
        set {
            SetPropertyValue(nameof(Description), ref _Description, value);
        }
    }

    public override void AfterConstruction() {
        base.AfterConstruction();
        IsActive = true;
    }

    [VisibleInDetailView(false)]
    [XafDisplayName("Naziv")]
    public string LocalizedDisplayName {
        get {
            // Only the two-letter language code matters, so both en-US and en-GB choose NameEn;
            // any language other than en or de goes straight to the fallback.
            string lang = Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName;
            if (lang == "en" && !string.IsNullOrWhiteSpace(NameEn))
                return NameEn;
            if (lang == "de" && !string.IsNullOrWhiteSpace(NameDe))
                return NameDe;
            
            // fallback default
            if (!string.IsNullOrWhiteSpace(Name))
                return Name;
            
            // Reached only when Name is blank. For example, with culture fr, Name empty, NameEn
            // empty and NameDe set, NameDe is returned; if all three are blank, the result is
            // NameDe as stored, possibly null.
            return string.IsNullOrWhiteSpace(NameEn) ? NameDe : NameEn;
        }
    }
}
