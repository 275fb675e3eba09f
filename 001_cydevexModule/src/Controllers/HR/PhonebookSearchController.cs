using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.SystemModule;

namespace cydevex.Module.Controllers.HR {
    /// <summary>
    /// Limits phonebook full-text search to the fields the list and card show.
    /// </summary>
    public class PhonebookSearchController : ObjectViewController<ListView, Employee> {
        private FilterController _filterController;

        protected override void OnActivated() {
            base.OnActivated();

            // Subscribes only on the two phonebook views; on other views _filterController stays
            // null and deactivation does nothing.
            if (View.Id == "EmployeePhoneBook_ListView" || View.Id == "EmployeePhoneBook_CardView") {
                _filterController = Frame.GetController<FilterController>();

                if (_filterController != null) {
                    // Subscribe to the custom properties event
                    _filterController.CustomGetFullTextSearchProperties += FilterController_CustomGetFullTextSearchProperties;
                }
            }
        }

        /// <summary>
        /// Clearing first matters: the default property set may include fields the user cannot see,
        /// which would yield matches that look unexplained.
        /// </summary>
        private void FilterController_CustomGetFullTextSearchProperties(object sender, CustomGetFullTextSearchPropertiesEventArgs e) {
            // Clear default properties
            e.Properties.Clear();
            
            // Explicitly add the fields shown in the PhoneBook card/list
            e.Properties.Add(nameof(Employee.FirstName));
            e.Properties.Add(nameof(Employee.LastName));
            e.Properties.Add(nameof(Employee.FullName));
            e.Properties.Add(nameof(Employee.Email));
            e.Properties.Add(nameof(Employee.MobilePhoneNumber));
            e.Properties.Add(nameof(Employee.PhoneNumber));
            e.Properties.Add(nameof(Employee.VPNNumber));
            // Related objects are searched by their display name path, so typing a department or
            // job title name finds its members.
            e.Properties.Add($"{nameof(Employee.Department)}.LocalizedDisplayName");
            e.Properties.Add($"{nameof(Employee.JobTitle)}.LocalizedDisplayName");

            // Note: We deliberately skip adding e.Properties.Add("Oid")
            // If a user searches for a number like "3", it will ONLY search the above visible fields.
        }

        protected override void OnDeactivated() {
            // Always unsubscribe to prevent memory leaks
            if (_filterController != null) {
                _filterController.CustomGetFullTextSearchProperties -= FilterController_CustomGetFullTextSearchProperties;
                // Cleared so that a later activation on a non-phonebook view does not unsubscribe
                // a stale controller.
                _filterController = null;
            }
            base.OnDeactivated();
        }
    }
}
