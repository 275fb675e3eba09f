using System;
using System.ComponentModel;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using DevExpress.ExpressApp.DC;
using DevExpress.ExpressApp;
using DevExpress.Persistent.Validation;
using DevExpress.ExpressApp.Model;
using System.ComponentModel.DataAnnotations.Schema;
using cydevex.Module.Code.Common;

namespace cydevex.Module.BusinessObjects.Inventory
{
    /// <summary>
    /// Hierarchical category; DisplayName stores the full path so it can be shown and sorted
    /// without walking parents.
    /// </summary>
    [DefaultClassOptions]
    [NavigationItem("Skladište")]
    [XafDisplayName("Kategorija artikla")]
    [DefaultProperty(nameof(DisplayName))]
    [Persistent("Inventory_InventoryItemCategory")]
    public class InventoryItemCategory : cydevexBaseObject
    {
        private string _DisplayName;
        private string _Name;
        private InventoryItemCategory _ParentCategory;

        public InventoryItemCategory(Session session) : base(session) { }

        protected override void OnChanged(string propertyName, object oldValue, object newValue)
        {
            base.OnChanged(propertyName, oldValue, newValue);
            if (IsLoading || IsSaving) return;
            // Reference comparison: for strings, equal text held in different instances does not
            // stop this check, but UpdateDisplayName compares by value anyway.
            if (oldValue == newValue) return;

            if (propertyName == nameof(Name) || propertyName == nameof(ParentCategory))
            {
                UpdateDisplayName();
            }
        }

        /// <summary>
        /// Builds "Parent &gt; Child" from the parent's stored DisplayName, e.g. "Elektro &gt;
        /// Kabeli &gt; Bakar" for three levels.
        /// </summary>
        public void UpdateDisplayName()
        {
            string currentName = string.IsNullOrWhiteSpace(Name) ? "[Bez naziva]" : Name;
            string newFullName = ParentCategory != null ? $"{ParentCategory.DisplayName} > {currentName}" : currentName;

            // Children are refreshed only when this path actually changed, which ends the
            // recursion at unchanged subtrees.
            if (DisplayName != newFullName)
            {
                DisplayName = newFullName;
                // A cycle in ParentCategory would make each pass change the path again, so the
                // recursion would not end.
                foreach (var child in Children) { child.UpdateDisplayName(); }
            }
        }

        public string DisplayName
        {
            // Falls back to Name when no path has been stored yet.
            get => _DisplayName ?? Name;
            set => SetPropertyValue(nameof(DisplayName), ref _DisplayName, value);
        }

        [XafDisplayName("Naziv kategorije"), ToolTip("Naziv kategorije za grupiranje artikala.")]
        [Index(0)]
        [RuleRequiredField(DefaultContexts.Save)]
        [Size(100)]
        [ImmediatePostData]
        public string Name
        {
            get => _Name;
            set => SetPropertyValue(nameof(Name), ref _Name, value);
        }

        [XafDisplayName("Nadređena kategorija"), ToolTip("Kategorija kojoj ova kategorija pripada (za hijerarhiju).")]
        [Index(1)]
        [ImmediatePostData]
        [Association("Category-Children")]
        public InventoryItemCategory ParentCategory
        {
            get => _ParentCategory;
            set => SetPropertyValue(nameof(ParentCategory), ref _ParentCategory, value);
        }

        [XafDisplayName("Podkategorije"), Association("Category-Children")]
        public XPCollection<InventoryItemCategory> Children => GetCollection<InventoryItemCategory>(nameof(Children));
    }
}
