/*
 * Persists a job position with a required local name, optional English and German names, and an
 * active flag that is set on creation. LocalizedDisplayName picks the name that fits the current
 * UI language and is the default display property, so lookups and captions show a translated title
 * when one exists.
 */
using System;
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.Code;
using cydevex.Module.Code.Attributes;
using cydevex.Module.Code.Common;
using LlamachantFramework.Module.Attributes;
using cydevex.Module.Code.Helpers;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Radno mjesto")]
    [Persistent("HR_JobTitle")]
    [DefaultProperty(nameof(LocalizedDisplayName))]
    public class JobTitle : cydevexBaseObject
    {
        #region CONSTRUCTORS
        public JobTitle(Session session) : base(session) { }

        /// <summary>
        /// New positions start active.
        /// </summary>
        public override void AfterConstruction()
        {
            base.AfterConstruction();
            IsActive = true;
        }
        #endregion
        #region PROPERTIES

        string _TitleName;
        string _TitleNameEn;
        string _TitleNameDe;
        bool _IsActive;

        /// <summary>
        /// Computed and never stored. It is hidden in detail views, where the three source names
        /// are edited directly.
        /// </summary>
        [VisibleInDetailView(false)]
        [XafDisplayName("Naziv")]
        public string LocalizedDisplayName
        {
            get
            {
                // Reads the two-letter code of the current thread's UI culture, so the result can
                // differ between threads or users.
                var lang = global::System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName;
                // Trace: with culture en and a blank TitleNameEn, both language checks fail and
                // TitleName is returned. With any other language, such as hr, TitleName is
                // returned when it is filled.
                if (lang == "en" && !string.IsNullOrWhiteSpace(TitleNameEn)) return TitleNameEn;
                if (lang == "de" && !string.IsNullOrWhiteSpace(TitleNameDe)) return TitleNameDe;
                if (!string.IsNullOrWhiteSpace(TitleName)) return TitleName;
                // Reached only when TitleName is blank. It returns the German name when the
                // English one is blank, otherwise the English one. If all three are blank, the
                // result is TitleNameDe, which may be null or whitespace.
                if (string.IsNullOrWhiteSpace(TitleNameEn)) return TitleNameDe;
                return TitleNameEn;
            }
        }

        /// <summary>
        /// The column name is given explicitly, and the name is required on save, so the later
        /// fallbacks in LocalizedDisplayName matter mainly for unsaved objects.
        /// </summary>
        [XafDisplayName("Naziv radnog mjesta")]
        [ToolTip("Unesite naziv radnog mjesta.")]
        [Size(255)]
        [Index(0)]
        [VisibleInListView(true)]
        [Persistent("TitleName")]
        [RuleRequiredField(DefaultContexts.Save)]
        public string TitleName { get { return _TitleName; } set { SetPropertyValue(nameof(TitleName), ref _TitleName, value); } }

        [XafDisplayName("Naziv radnog mjesta (Engleski)")]
        [ToolTip("Unesite naziv radnog mjesta na engleskom.")]
        [Size(255)]
        [Index(1)]
        [VisibleInListView(true)]
        public string TitleNameEn { get { return _TitleNameEn; } set { SetPropertyValue(nameof(TitleNameEn), ref _TitleNameEn, value); } }

        [XafDisplayName("Naziv radnog mjesta (Njemački)")]
        [ToolTip("Unesite naziv radnog mjesta na njemačkom.")]
        [Size(255)]
        [Index(2)]
        [VisibleInListView(true)]
        public string TitleNameDe { get { return _TitleNameDe; } set { SetPropertyValue(nameof(TitleNameDe), ref _TitleNameDe, value); } }

        /// <summary>
        /// LocalizedDisplayName does not consult this flag, so an inactive title still displays its
        /// name.
        /// </summary>
        [XafDisplayName("Aktivno")]
        [ToolTip("Označite ako je radno mjesto aktivno.")]
        [Index(1)]
        public bool IsActive { get { return _IsActive; } set { SetPropertyValue(nameof(IsActive), ref _IsActive, value); } }

        #endregion
    }
}
