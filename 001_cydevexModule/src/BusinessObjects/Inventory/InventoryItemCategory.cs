/*
 * Defines item categories arranged as a tree through ParentCategory and its Children collection. A
 * stored DisplayName holds the full path, built as the parent's path, then " > ", then the
 * category's own name. Edits to Name or ParentCategory rebuild that path through
 * UpdateDisplayName, which then walks down to each child whose path changed.
 * IsParentOutsideOwnSubtree stops path building for a cyclic parent chain and, as a save rule,
 * blocks saving such a chain.
 */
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
            // Loading and saving assign properties without a user edit, so paths are rebuilt only
            // for edits made in the session.
            if (IsLoading || IsSaving) return;
            // Skips the rebuild when the same object is assigned again.
            if (oldValue == newValue) return;

            if (propertyName == nameof(Name) || propertyName == nameof(ParentCategory))
            {
                UpdateDisplayName();
            }
        }

        public void UpdateDisplayName()
        {
            // A parent inside the category's own subtree has no path; the save rule below refuses it.
            if (!IsParentOutsideOwnSubtree) return;
            // Example: a parent shown as "Alati" and Name "Bušilice" give "Alati > Bušilice"; an
            // empty or blank name is shown as the placeholder text instead.
            string currentName = string.IsNullOrWhiteSpace(Name) ? "[Bez naziva]" : Name;
            string newFullName = ParentCategory != null ? $"{ParentCategory.DisplayName} > {currentName}" : currentName;

            // Children are refreshed only when the stored path actually changed, which ends the
            // recursion at unchanged subtrees. The stored field is compared, not DisplayName, whose
            // fallback to Name would hide a path never stored.
            if (_DisplayName != newFullName)
            {
                DisplayName = newFullName;
                foreach (var child in Children) { child.UpdateDisplayName(); }
            }
        }

        [Browsable(false)]
        [RuleFromBoolProperty("InventoryItemCategory_ParentOutsideOwnSubtree", DefaultContexts.Save, "Nadređena kategorija ne može biti ova kategorija ni jedna od njezinih podkategorija!", UsedProperties = nameof(ParentCategory))]
        public bool IsParentOutsideOwnSubtree
        {
            get
            {
                // The loop walks up from the parent. The set catches a loop above this category
                // that does not pass through it, which would otherwise make the walk endless.
                var seen = new HashSet<InventoryItemCategory>();
                for (var parent = ParentCategory; parent != null; parent = parent.ParentCategory)
                {
                    // Example: with A as parent of B, setting A's parent to B walks B, then B's
                    // parent A, which is this category, so the result is false and save is
                    // refused.
                    if (parent == this || !seen.Add(parent)) return false;
                }
                return true;
            }
        }

        /// <summary>
        /// Returns Name until a path has been stored, so a new category still has display text
        /// before UpdateDisplayName runs.
        /// </summary>
        public string DisplayName
        {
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

        /// <summary>
        /// ImmediatePostData on this and on Name makes the path update while the form is open.
        /// </summary>
        [XafDisplayName("Nadređena kategorija"), ToolTip("Kategorija kojoj ova kategorija pripada (za hijerarhiju).")]
        [Index(1)]
        [ImmediatePostData]
        [Association("Category-Children")]
        public InventoryItemCategory ParentCategory
        {
            get => _ParentCategory;
            set => SetPropertyValue(nameof(ParentCategory), ref _ParentCategory, value);
        }

        /// <summary>
        /// This collection is the other end of Category-Children. UpdateDisplayName iterates it to
        /// push a new path down the tree.
        /// </summary>
        [XafDisplayName("Podkategorije"), Association("Category-Children")]
        public XPCollection<InventoryItemCategory> Children => GetCollection<InventoryItemCategory>(nameof(Children));
    }
}
