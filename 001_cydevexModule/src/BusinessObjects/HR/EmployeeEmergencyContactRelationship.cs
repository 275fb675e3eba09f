/*
 * Defines one entry in the lookup list of relationships used by emergency contacts. It holds only
 * a required name, which is also its default display text.
 */
using cydevex.Module.Code.Common;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.HR
{
    [XafDisplayName("Odnos za hitne kontakte zaposlenika")]
    [Persistent("HR_EmployeeEmergencyContactRelationship")]
    [DefaultProperty(nameof(Relationship))]
    public class EmployeeEmergencyContactRelationship : cydevexBaseObject
    {
        private string _Relationship;

        public EmployeeEmergencyContactRelationship(Session session) : base(session) { }
        public override void AfterConstruction()
        {
            base.AfterConstruction();
        }

        /// <summary>
        /// RuleRequiredField blocks saving an entry with an empty name, so every lookup choice has
        /// a visible label.
        /// </summary>
        [XafDisplayName("Odnos")]
        [ToolTip("Unesite odnos hitnog kontakta sa zaposlenikom")]
        [RuleRequiredField]
        public string Relationship
        {
            get => _Relationship;
            set => SetPropertyValue(nameof(Relationship), ref _Relationship, value);
        }
    }
}
