/*
 * Defines a persistent XPO record, stored in table HR_AbsenceSubType, for a subtype of an absence
 * type, holding a name, description, allowed day count and an optional template file. Each subtype
 * points to one AbsenceType and owns a collection of AbsenceRequest records, both wired through
 * named associations. Setters route through SetPropertyValue so the owning Session tracks changes
 * for saving.
 */
using System.ComponentModel;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Xpo;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.HR
{
    [DefaultProperty(nameof(Name))]
    [PersistentAttribute("HR_AbsenceSubType")]
    public class AbsenceSubType : cydevexBaseObject
    {

        AbsenceType _AbsenceType;
        string _Name;
        string _Description;
        int _DaysAllowed;
        /// <summary>
        /// XPO needs this Session constructor to create new records and to materialize loaded ones.
        /// </summary>
        public AbsenceSubType(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }
        /// <summary>
        /// XPO pairs the two ends of a relation by this association name, so it must match the name
        /// on the AbsenceType side.
        /// </summary>
        [Association("VacationType-VacationSubTypes")]
        [XafDisplayName("Vrsta godišnjeg odmora")]
        [ToolTip("Vrsta godišnjeg odmora kojoj pripada podvrsta")]
        public AbsenceType AbsenceType
        {
            get => _AbsenceType;
            set => SetPropertyValue(nameof(AbsenceType), ref _AbsenceType, value);
        }
        [XafDisplayName("Naziv")]
        [ToolTip("Naziv podvrste godišnjeg odmora")]
        [Size(1000)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Opis")]
        [ToolTip("Opis podvrste godišnjeg odmora")]
        [Size(2000)]
        public string Description
        { get => _Description; set => SetPropertyValue(nameof(Description), ref _Description, value); }

        [Association("VacationSubType-VacationRequests")]
        [XafDisplayName("Zahtjevi za godišnji odmor")]
        [ToolTip("Zahtjevi za godišnji odmor koji su povezani s ovom podvrstom odmora")]
        public XPCollection<AbsenceRequest> VacationRequests
        {
            // The collection is built by the session from the matching AbsenceRequest references
            // rather than stored separately.
            get { return GetCollection<AbsenceRequest>(nameof(VacationRequests)); }
        }

        [XafDisplayName("Dopušteni dani")]
        [ToolTip("Broj dana odsustv dopuštenih za ovu podvrstu")]
        public int DaysAllowed
        {
            get { return _DaysAllowed; }
            set { SetPropertyValue(nameof(DaysAllowed), ref _DaysAllowed, value); }
        }
        [XafDisplayName("Predložak")]
        [Delayed(true)]
        public FileData Template
        {
            get { return GetDelayedPropertyValue<FileData>(nameof(Template)); }
            set { SetDelayedPropertyValue<FileData>(nameof(Template), value); }
        }

    }
}
