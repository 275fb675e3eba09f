/*
 * Defines a kind of absence with a display colour, names in two languages, a description and a
 * system category. It owns its subtypes as an aggregated collection and links to the requests that
 * use it. The persisted HasSubTypes flag mirrors whether the subtypes collection is non-empty. It
 * is recomputed whenever that collection raises ListChanged and again just before saving. New
 * objects start with no subtypes and a light grey colour.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using System.Drawing;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.HR;


[XafDisplayName("Vrsta odsustva")]
[DefaultProperty("Name")]
[Persistent("HR_AbsenceType")]
public class AbsenceType : cydevexBaseObject {
    public AbsenceType(Session session)
        : base(session) {
    }
    Color _Color;
    [XafDisplayName("Boja prikaza")]
    [ToolTip("Odaberite boju koja će predstavljati ovu vrstu odsustva u vizualnim prikazima.")]
    [ValueConverter(typeof(ColorValueConverter))]
    public Color Color {
        get { return _Color; }
        set { SetPropertyValue(nameof(Color), ref _Color, value); }
    }


    string _Name;
    [XafDisplayName("Naziv")]
    [ToolTip("Naziv vrste odsustva")]
    [RuleRequiredField]
    public string Name {
        get { return _Name; }
        set { SetPropertyValue(nameof(Name), ref _Name, value); }
    }

    string _NameEn;
    [XafDisplayName("Naziv (Engleski)")]
    [ToolTip("Naziv vrste odsustva na engleskom jeziku")]
    [RuleRequiredField]
    public string NameEn {
        get { return _NameEn; }
        set { SetPropertyValue(nameof(NameEn), ref _NameEn, value); }
    }

    string _Description;
    [XafDisplayName("Opis")]
    [ToolTip("Opis vrste odsustva")]
    [Size(2000)]
    public string Description {
        get {
            return _Description;
        }
        set {
            SetPropertyValue(nameof(Description), ref _Description, value);
        }
    }

    [Association("VacationType-VacationRequests")]
    [XafDisplayName("Zahtjevi za odsustvo")]
    [ToolTip("Zahtjevi za odsustva koji su povezani s ovom vrstom odsustva")]
    public XPCollection<AbsenceRequest> AbsenceRequests {
        get {
            return GetCollection<AbsenceRequest>(nameof(AbsenceRequests));
        }
    }

    [Association("VacationType-VacationSubTypes")]
    [Aggregated]
    [XafDisplayName("Podvrste odsustva")]
    [ToolTip("Podvrste odsustva koje pripadaju ovoj vrsti odsustva")]
    public XPCollection<AbsenceSubType> AbsenceSubTypes {
        get {
            var collection = GetCollection<AbsenceSubType>(nameof(AbsenceSubTypes));
            // Removing the handler before adding it keeps exactly one subscription however often
            // the getter runs, so one list change triggers one update.
            collection.ListChanged -= AbsenceSubTypes_ListChanged;
            collection.ListChanged += AbsenceSubTypes_ListChanged;
            return collection;
        }
    }

    // Note: This field is used internally to track if the AbsenceType has any subtypes.
    // It should not be displayed in the UI.
    [Browsable(false)]
    public bool HasSubTypes {
        get {
            return _hasSubTypes;
        }
        set {
            SetPropertyValue(nameof(HasSubTypes), ref _hasSubTypes, value);
        }
    }

    [XafDisplayName("Sistemska kategorija")]
    [ToolTip("Određuje u koju kolonu na kartici zaposlenika se upisuju dani.")]
    public AbsenceCategory Category {
        get => _category;
        set => SetPropertyValue(nameof(Category), ref _category, value);
    }

    private bool _hasSubTypes;
    private AbsenceCategory _category;

    public override void AfterConstruction() {
        base.AfterConstruction();
        // AfterConstruction runs only for newly created objects, so these defaults do not
        // overwrite values loaded from the database.
        HasSubTypes = false;
        Color = Color.LightGray;
    }

    private void AbsenceSubTypes_ListChanged(object sender, ListChangedEventArgs e) {
        UpdateHasSubTypes(false);
    }

    /// <summary>
    /// Counts the subtypes and writes HasSubTypes only when the result differs, unless forceUpdate
    /// is true, in which case the value is assigned even if unchanged. For example, with two
    /// subtypes and HasSubTypes false, the flag becomes true.
    /// </summary>
    public void UpdateHasSubTypes(bool forceUpdate) {
        bool newValue = AbsenceSubTypes.Count > 0;
        if (forceUpdate || HasSubTypes != newValue) {
            HasSubTypes = newValue;
        }
    }

    protected override void OnSaving() {
        // Recomputed before base.OnSaving so that the stored flag matches the subtype count at the
        // moment of saving.
        UpdateHasSubTypes(false);
        base.OnSaving();
    }
}
