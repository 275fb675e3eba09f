/*
 * Stores, per absence category, an optional template document and a flag saying whether it is
 * used, and offers static lookups that callers reach with either an object space or an XPO
 * session. The object-space overloads unwrap an XPObjectSpace to its Session and delegate to the
 * session overloads; any other object space yields false or null. Category uniqueness is checked
 * twice on save: by the validation rule on Category and again in OnSaving.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;
using System.Linq;
using cydevex.Module.Code.Common;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.HR;



/// <summary>
/// The criteria rule blocks saving when UseTemplate is on but no file is attached; with UseTemplate
/// off the file may be present or absent.
/// </summary>
[DefaultProperty("Category")]
[DevExpress.Persistent.Validation.RuleCriteria("AbsenceTemplate_FileRequired", DefaultContexts.Save,
    "UseTemplate = False OR (UseTemplate = True AND Template Is Not Null)",
    "Ako je označeno 'Koristi predložak', morate učitati dokument predloška.")]
[Persistent("HR_AbsenceTemplate")]
public class AbsenceTemplate : cydevexBaseObject {
    AbsenceCategory _category;
    bool _useTemplate;
    FileData _Template;
    public AbsenceTemplate(Session session)
        : base(session) {
    }
    [XafDisplayName("Sistemska kategorija")]
    [ToolTip("Određuje u koju kolonu na kartici zaposlenika se upisuju dani.")]
    [RuleUniqueValue("AbsenceTemplate_Category_Unique", DefaultContexts.Save, "Već postoji predložak za ovu kategoriju.")]
    public AbsenceCategory Category {
        get { return _category; }
        set { SetPropertyValue(nameof(Category), ref _category, value); }
    }
    [XafDisplayName("Koristi predložak")]
    [ImmediatePostData]
    public bool UseTemplate {
        get { return _useTemplate; }
        set { SetPropertyValue(nameof(UseTemplate), ref _useTemplate, value); }
    }
    [XafDisplayName("Predložak")]
    public FileData Template {
        get { return _Template; }
        set { SetPropertyValue(nameof(Template), ref _Template, value); }
    }

    public override void AfterConstruction() {
        base.AfterConstruction();
    }
    protected override void OnSaving() {
        base.OnSaving();
        // Excludes this record by Oid so that editing an existing template does not match itself;
        // any other record with the same Category aborts the save with an exception.
        if (Session.Query<AbsenceTemplate>().FirstOrDefault(t => t.Category == Category && t.Oid != this.Oid) != null) {
            throw new UserFriendlyException($"Već postoji konfiguracija predloška za kategoriju '{Category}'. Dozvoljen je samo jedan predložak po kategoriji.");
        }
    }

    public static bool HasTemplate(IObjectSpace space, AbsenceCategory absenceCategory) {
        if (space is XPObjectSpace xpObjectSpace) {
            return HasTemplate(xpObjectSpace.Session, absenceCategory);
        }
        return false;
    }

    public static bool HasTemplate(Session session, AbsenceCategory absenceCategory) {
        if (session == null) return false;
        // Takes the first record for the category and then checks its flag, so a category whose
        // record has UseTemplate off reports false.
        var template = session.Query<AbsenceTemplate>().FirstOrDefault(x => x.Category == absenceCategory);
        return template != null && template.UseTemplate;
    }

    public static FileData? GetTemplate(IObjectSpace space, AbsenceCategory absenceCategory) {
        if (space is XPObjectSpace xpObjectSpace) {
            return GetTemplate(xpObjectSpace.Session, absenceCategory);
        }
        return null;
    }

    public static FileData? GetTemplate(Session session, AbsenceCategory absenceCategory) {
        if (session == null) return null;
        // Here the flag is part of the query; the result is null when no enabled record exists or
        // its Template is unset.
        return session.Query<AbsenceTemplate>().FirstOrDefault(x => x.UseTemplate == true && x.Category == absenceCategory)?.Template;
    }
}
