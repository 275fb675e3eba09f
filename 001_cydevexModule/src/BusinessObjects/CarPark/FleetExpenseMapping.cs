/*
 * Defines fleet expense categories and the keyword rules attached to each one. A category has a
 * required unique code, a required name, a fuel flag and a ledger account code, and it owns its
 * rules through the "Category-MappingRules" association. Each rule points back to one required
 * category and holds a required pattern and a priority. Both classes derive from cydevexBaseObject
 * and each is stored in its own named table.
 */
using System;
using System.ComponentModel;

using DevExpress.Xpo;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.DC;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.Validation;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.CarPark
{
    [DefaultClassOptions]
    [NavigationItem("Postavke voznog parka")]
    [XafDisplayName("Kategorija flotnog troška")]
    [ImageName("BO_Category")]
    [DefaultProperty("Name")]
    [Persistent("CarPark_FleetExpenseCategory")]
    public class FleetExpenseCategory : cydevexBaseObject
    {
        public FleetExpenseCategory(Session session) : base(session) { }

        /// <summary>
        /// Both required and unique, with checks run in the Save context, so an empty code or one
        /// already used by another category blocks the commit. Length is limited to 30 characters.
        /// </summary>
        private string _code;
        [XafDisplayName("Šifra")]
        [Size(30)]
        [RuleRequiredField(DefaultContexts.Save)]
        [RuleUniqueValue(DefaultContexts.Save)]
        [Index(0)]
        public string Code
        {
            get { return _code; }
            set { SetPropertyValue(nameof(Code), ref _code, value); }
        }

        private string _name;
        [XafDisplayName("Naziv kategorije")]
        [Size(100)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(1)]
        public string Name
        {
            get { return _name; }
            set { SetPropertyValue(nameof(Name), ref _name, value); }
        }

        private bool _isFuel;
        [XafDisplayName("Predstavlja gorivo")]
        [Index(2)]
        public bool IsFuel
        {
            get { return _isFuel; }
            set { SetPropertyValue(nameof(IsFuel), ref _isFuel, value); }
        }

        private string _accountCode;
        [XafDisplayName("Konto glavne knjige")]
        [Size(50)]
        [Index(3)]
        public string AccountCode
        {
            get { return _accountCode; }
            set { SetPropertyValue(nameof(AccountCode), ref _accountCode, value); }
        }

        /// <summary>
        /// Aggregated makes the rules part of their category: deleting a category also deletes its
        /// rules, and the rules are edited inside the category's own view.
        /// </summary>
        [XafDisplayName("Pravila za prepoznavanje")]
        [Association("Category-MappingRules"), Aggregated]
        public XPCollection<FleetExpenseMappingRule> MappingRules
        {
            get { return GetCollection<FleetExpenseMappingRule>(nameof(MappingRules)); }
        }
    }

    [DefaultClassOptions]
    [NavigationItem("Postavke voznog parka")]
    [XafDisplayName("Pravilo mapiranja troška")]
    [ImageName("Action_WorkflowActivity_Wait")]
    [DefaultProperty("Pattern")]
    [Persistent("CarPark_FleetExpenseMappingRule")]
    public class FleetExpenseMappingRule : cydevexBaseObject
    {
        public FleetExpenseMappingRule(Session session) : base(session) { }

        /// <summary>
        /// Because this reference and MappingRules share one association name, setting it also adds
        /// the rule to that category's collection. A rule cannot be saved without a category.
        /// </summary>
        private FleetExpenseCategory _category;
        [XafDisplayName("Kategorija troška")]
        [Association("Category-MappingRules")]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(0)]
        public FleetExpenseCategory Category
        {
            get { return _category; }
            set { SetPropertyValue(nameof(Category), ref _category, value); }
        }

        private string _pattern;
        [XafDisplayName("Ključna riječ / Uzorak (Sadrži)")]
        [Size(100)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Index(1)]
        public string Pattern
        {
            get { return _pattern; }
            set { SetPropertyValue(nameof(Pattern), ref _pattern, value); }
        }

        /// <summary>
        /// Neither required nor range-checked. A rule whose priority is never set keeps the int
        /// default of 0, so several rules can have the same priority.
        /// </summary>
        private int _priority;
        [XafDisplayName("Prioritet provjere")]
        [Index(2)]
        public int Priority
        {
            get { return _priority; }
            set { SetPropertyValue(nameof(Priority), ref _priority, value); }
        }
    }
}
