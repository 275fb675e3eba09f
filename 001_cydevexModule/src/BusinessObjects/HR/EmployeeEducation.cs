/*
 * Records one completed education of an employee: institution, profession, level, completion date
 * and a supporting document, linked to Employee through a named association. OnChanged composes
 * Name from the four descriptive fields whenever any of them is edited. Name is the default
 * property shown for the record.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Edukacija zaposlenika")]
    [DefaultProperty(nameof(Name))]
    [Persistent("HR_EmployeeEducation")]
    public class EmployeeEducation : cydevexBaseObject
    {
        private string _Name;
        private Employee _Employee;
        private string _Institution;
        private string _Profession;
        private EducationLevel _EducationLevel;
        private DateTime? _Completed;
        private FileData _File;

        public EmployeeEducation(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// Size(255) caps the stored column. The value is editable, but OnChanged replaces it
        /// whenever Institution, Profession, EducationLevel or Completed changes.
        /// </summary>
        [Size(255)]
        [XafDisplayName("Naziv")]
        [ToolTip("Naziv edukacije zaposlenika")]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }


        [XafDisplayName("Zaposlenik")]
        [Association("Employee-EmployeeEducation")]
        [ToolTip("Zaposlenik kojem edukacija pripada")]
        [global::System.ComponentModel.Browsable(false)]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        [XafDisplayName("Institucija")]
        [ToolTip("Institucija koja je organizirala edukaciju")]
        [Size(255)]
        public string Institution
        {
            get => _Institution;
            set => SetPropertyValue(nameof(Institution), ref _Institution, value);
        }

        /// <summary>
        /// It has no Size attribute, so unlike Institution the column takes XPO's default string
        /// length.
        /// </summary>
        [XafDisplayName("Struka")]
        [ToolTip("Struka edukacije")]
        public string Profession
        {
            get => _Profession;
            set => SetPropertyValue(nameof(Profession), ref _Profession, value);
        }

        [XafDisplayName("Nivo edukacije")]
        [ToolTip("Nivo edukacije zaposlenika")]
        public EducationLevel EducationLevel
        {
            get => _EducationLevel;
            set => SetPropertyValue(nameof(EducationLevel), ref _EducationLevel, value);
        }

        [XafDisplayName("Datum završetka")]
        [ToolTip("Datum završetka edukacije")]
        public DateTime? Completed
        {
            get => _Completed;
            set => SetPropertyValue(nameof(Completed), ref _Completed, value);
        }

        /// <summary>
        /// Shown as a single file editor, not expanded into its FileData members.
        /// </summary>
        [XafDisplayName("Dokument")]
        [ExpandObjectMembers(ExpandObjectMembers.Never)]
        public FileData File
        {
            get => _File;
            set => SetPropertyValue(nameof(File), ref _File, value);
        }

        /// <summary>
        /// Skips changes whose old and new values are the same reference, and changes raised while
        /// the object loads or saves, so only live edits rebuild Name.
        /// </summary>
        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            if ((oldValue == newValue) || IsLoading || IsSaving) return;

            // Name uses only the year of Completed and the level's Name. Missing parts leave empty
            // segments, so Institution "A" alone gives "A -  -  - ". Setting Name re-enters
            // OnChanged but matches none of these names.
            if (propertyName == nameof(Institution) || propertyName == nameof(Profession) || propertyName == nameof(EducationLevel) || propertyName == nameof(Completed))
                Name = $"{Institution} - {Profession} - {EducationLevel?.Name} - {Completed?.Year}";
        }
    }
}
