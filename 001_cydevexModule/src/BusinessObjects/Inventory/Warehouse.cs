/*
 * A storage location with a code and a name, which can also be marked as a worker's personal
 * warehouse tied to one Employee. That flag controls both whether the Employee field is shown and
 * whether it is required on save.
 */
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp.Model;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Validation;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using System;
using System.ComponentModel;

namespace cydevex.Module.BusinessObjects.Inventory
{
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [DevExpress.ExpressApp.DC.XafDisplayName("Skladište")]
    [DefaultProperty(nameof(Name))]
    [Persistent("Inventory_Warehouse")]
    public class Warehouse : BaseObject
    {
        public Warehouse(Session session) : base(session)
        { }

        #region Informacije o skladištu

        /// <summary>
        /// Required on save, but unlike UnitOfMeasure.Code it has no uniqueness rule, so two
        /// warehouses can share a code.
        /// </summary>
        private string _Code;
        [XafDisplayName("Šifra")]
        [ToolTip("Šifra skladišta.")]
        [Index(0)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(50)]
        public string Code
        {
            get => _Code;
            set => SetPropertyValue(nameof(Code), ref _Code, value);
        }

        private string _Name;
        [XafDisplayName("Naziv skladišta")]
        [ToolTip("Puni naziv skladišta.")]
        [Index(1)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(255)]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        /// <summary>
        /// ImmediatePostData sends the change to the server at once, so the Employee field is shown
        /// or hidden right when the box is ticked, not at the next save.
        /// </summary>
        private bool _IsWorkerWarehouse;
        [XafDisplayName("Radničko skladište")]
        [ToolTip("Označava je li ovo osobno skladište dodijeljeno radniku za proizvodnju.")]
        [Index(2)]
        [ImmediatePostData]
        public bool IsWorkerWarehouse
        {
            get => _IsWorkerWarehouse;
            set => SetPropertyValue(nameof(IsWorkerWarehouse), ref _IsWorkerWarehouse, value);
        }

        /// <summary>
        /// Hidden while IsWorkerWarehouse is false and required on save only while it is true.
        /// Unticking the flag does not clear a chosen Employee; the reference stays stored and is
        /// just hidden.
        /// </summary>
        private Employee _Employee;
        [XafDisplayName("Zaposlenik")]
        [ToolTip("Radnik koji je zadužen za ovo skladište.")]
        [Index(3)]
        [DevExpress.ExpressApp.ConditionalAppearance.Appearance("HideEmployeeIfNoWorkerWarehouse",Criteria = "IsWorkerWarehouse = False", Visibility = DevExpress.ExpressApp.Editors.ViewItemVisibility.Hide)]
        [RuleRequiredField("Warehouse_Employee_Required", DefaultContexts.Save, TargetCriteria = "IsWorkerWarehouse = True")]
        public Employee Employee
        {
            get => _Employee;
            set => SetPropertyValue(nameof(Employee), ref _Employee, value);
        }

        #endregion Informacije o skladištu
    }
}
