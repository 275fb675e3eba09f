/*
 * A unit of measure such as pieces or kilograms, with a short code and a longer name; lookups and
 * references show the code because it is the default property.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.Inventory
{
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [DevExpress.ExpressApp.DC.XafDisplayName("Jedinica mjere")]
    [DefaultProperty(nameof(Code))]
    [Persistent("Inventory_UnitOfMeasure")]
    public class UnitOfMeasure : BaseObject
    {
        public UnitOfMeasure(Session session) : base(session)
        { }

        #region Osnovne informacije

        /// <summary>
        /// Must be filled in and unique among units before a save passes validation, and it is
        /// limited to 20 characters, so two units can never share a code.
        /// </summary>
        private string _Code;
        [XafDisplayName("Oznaka")]
        [ToolTip("Kratka oznaka mjerne jedinice (npr. kom, kg, m).")]
        [Index(0)]
        [RuleRequiredField(DefaultContexts.Save)]
        [RuleUniqueValue]
        [Size(20)]
        public string Code
        {
            get => _Code;
            set => SetPropertyValue(nameof(Code), ref _Code, value);
        }

        private string _Name;
        [XafDisplayName("Naziv")]
        [ToolTip("Puni naziv mjerne jedinice (npr. komad, kilogram).")]
        [Size(100)]
        [Index(1)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        #endregion Osnovne informacije
    }
}
