/*
 * Main-window controller that adds the phonebook and My Profile actions. It hooks the frame's
 * ShowNavigationItemController to take over two navigation items: the profile detail view and the
 * shift generator wizard. The navigation handlers are attached when the frame is assigned, after
 * any earlier ones are detached. The MyDetailsController action is routed to the same profile
 * handler on activation and unhooked on deactivation. My Profile is active only when a module
 * named SystemWindowsFormsModule is loaded.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.ExpressApp.Templates;
using DevExpress.Persistent.Base;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.Common;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.HR.Shifts;
using cydevex.Module.BusinessObjects.HR.Shifts.Wizard;
using System;
using System.Linq;
using SimpleAction = DevExpress.ExpressApp.Actions.SimpleAction;
namespace cydevex.Module.Controllers.Global
{
    public class CustomShowNavigationItemController : WindowController
    {
        /// <summary>
        /// Kept so that UnsubscribeFromEvents can detach the handlers from the same instance they
        /// were attached to.
        /// </summary>
        private ShowNavigationItemController navigationController;
        private MyDetailsController myDetailsController;

        public SimpleAction OpenPhonebookAction { get; private set; }
        public SimpleAction OpenMyProfileAction { get; private set; }

        public CustomShowNavigationItemController()
        {
            // Restricts this controller to the main window.
            TargetWindowType = WindowType.Main;

            OpenPhonebookAction = new SimpleAction(this, "OpenPhonebookAction", PredefinedCategory.View)
            {
                Caption = "Imenik",
                ToolTip = "Otvori telefonski imenik",
                ImageName = "BO_Phone",
                PaintStyle = ActionItemPaintStyle.CaptionAndImage
            };

            OpenPhonebookAction.Execute += OpenPhonebookAction_Execute;

            OpenMyProfileAction = new SimpleAction(this, "OpenMyProfileAction", PredefinedCategory.View)
            {
                Caption = "Moj profil",
                ToolTip = "Otvori moj profil",
                ImageName = "BO_User",
                PaintStyle = ActionItemPaintStyle.CaptionAndImage
            };
            OpenMyProfileAction.Execute += MyDetailsAction_Execute;
        }

        protected override void OnFrameAssigned()
        {
            // Detaching first keeps a reassigned frame from leaving handlers attached to an
            // earlier navigation controller.
            UnsubscribeFromEvents();
            base.OnFrameAssigned();
            navigationController = Frame.GetController<ShowNavigationItemController>();

            if (navigationController != null)
            {
                navigationController.NavigationItemCreated += navigationItemCreated;
                navigationController.CustomShowNavigationItem += NavigationController_CustomShowNavigationItem;
            }
        }

        protected override void OnActivated()
        {
            base.OnActivated();

            // The standard My Details action also runs MyDetailsAction_Execute, so it ends up
            // opening MyProfile_DetailView in edit mode.
            myDetailsController = Frame.GetController<MyDetailsController>();

            if (myDetailsController != null)
            {
                myDetailsController.MyDetailsAction.Execute += MyDetailsAction_Execute;
            }

            // Module names are compared exactly, including case.
            bool isWindowsApp = Application.Modules.Any(m => m.Name == "SystemWindowsFormsModule");
            OpenMyProfileAction.Active["WindowsOnly"] = isWindowsApp;
        }

        private void OpenPhonebookAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            
            // The phonebook gets its own Employee object space and a collection source for
            // EmployeePhoneBook_ListView. It opens as a root list view in the current window.
            IObjectSpace os = Application.CreateObjectSpace<Employee>();
            CollectionSourceBase cs = Application.CreateCollectionSource(os, typeof(Employee), "EmployeePhoneBook_ListView");
            e.ShowViewParameters.CreatedView = Application.CreateListView("EmployeePhoneBook_ListView", cs, true);
            e.ShowViewParameters.TargetWindow = TargetWindow.Current;
            return;
        }

        private void MyDetailsAction_Execute(object sender, SimpleActionExecuteEventArgs e)
        {
            // 1. Clean up the previous view (CRITICAL)
            if (e.ShowViewParameters.CreatedView != null)
            {
                e.ShowViewParameters.CreatedView.ObjectSpace?.Dispose();
                e.ShowViewParameters.CreatedView.Dispose();
            }

            // The security UserId is cast to Guid and used as the Employee key, so the Employee
            // key must equal the logged-in user's id. A non-Guid id throws.
            var currentUserId = (Guid)Application.Security.UserId;
            var os = Application.CreateObjectSpace<Employee>();
            var currentUser = os.GetObjectByKey<Employee>(currentUserId);

            // The view is created as root with the new object space.
            var detailView = Application.CreateDetailView(os, "MyProfile_DetailView", true, currentUser);

            // IMPORTANT: Ensure it opens in Edit mode
            detailView.ViewEditMode = ViewEditMode.Edit;

            e.ShowViewParameters.CreatedView = detailView;
        }

        private void NavigationController_CustomShowNavigationItem(object sender, CustomShowNavigationItemEventArgs e)
        {
            // Both sides are lowercased and trimmed, so the match ignores case and surrounding
            // spaces on the item id.
            if (e.ActionArguments.SelectedChoiceActionItem.Id.ToLower().Trim() == "MyProfile_DetailView".ToLower().Trim())
            {
                var currentUserId = (Guid)Application.Security.UserId;
                var os = Application.CreateObjectSpace<Employee>();

                var currentUser = os.GetObjectByKey<Employee>(currentUserId);

                var detailView = Application.CreateDetailView(os, "MyProfile_DetailView", true, currentUser);
                // Ensure it opens in Edit mode
                detailView.ViewEditMode = ViewEditMode.Edit;
                // Assign to the event arguments
                e.ActionArguments.ShowViewParameters.CreatedView = detailView;
                // Setting Handled stops the default navigation from creating its own view for this
                // item.
                e.Handled = true;
            }

            // This is a separate if, not else-if, but one id cannot match both constants.
            if (e.ActionArguments.SelectedChoiceActionItem.Id.ToLower().Trim() == "ShiftGeneratorWizard_NavItem".ToLower().Trim())
            {
                // 1. Main CompositeObjectSpace
                var parentObjectSpace = (NonPersistentObjectSpace)Application.CreateObjectSpace<ShiftGeneratorWizard>();

                // 2. Add ShiftGroup to the list of spaces for linkage
                var shiftGroupSpace = parentObjectSpace.AdditionalObjectSpaces.FirstOrDefault(os => os.CanInstantiate(typeof(ShiftGroup)));
                // A ShiftGroup object space is added only when none of the existing additional
                // spaces can create ShiftGroup, which avoids duplicates. It lets the
                // non-persistent wizard reference persistent ShiftGroup objects.
                if (shiftGroupSpace == null)
                {
                    shiftGroupSpace = Application.CreateObjectSpace<ShiftGroup>();
                    parentObjectSpace.AdditionalObjectSpaces.Add(shiftGroupSpace);
                }

                // 3. CREATE THE SINGLE INSTANCE
                // Creating it via parentObjectSpace.CreateObject ensures it is factory-initialized
                // and managed by the correct metadata handlers.
                var wizard = parentObjectSpace.CreateObject<ShiftGeneratorWizard>();

                // 4. Create the View
                // Pass the parentObjectSpace (which knows about both) and the SINGLE wizard instance.
                var detailView = Application.CreateDetailView(parentObjectSpace, wizard);
                // The wizard opens editable.
                detailView.ViewEditMode = ViewEditMode.Edit;

                // 5. Handle result
                e.ActionArguments.ShowViewParameters.CreatedView = detailView;
                // The wizard replaces the content of the current window.
                e.ActionArguments.ShowViewParameters.TargetWindow = TargetWindow.Current;

                e.Handled = true;
            }
        }


        private void navigationItemCreated(object sender, NavigationItemCreatedEventArgs e)
        {

        }

        protected override void OnDeactivated()
        {
            // This mirrors the subscription made in OnActivated.
            if (myDetailsController != null)
            {
                myDetailsController.MyDetailsAction.Execute -= MyDetailsAction_Execute;
            }
            base.OnDeactivated();
        }

        private void UnsubscribeFromEvents()
        {
            if (navigationController != null)
            {
                navigationController.NavigationItemCreated -= navigationItemCreated;
                navigationController.CustomShowNavigationItem -= NavigationController_CustomShowNavigationItem;
                // Clearing the field makes a second call do nothing.
                navigationController = null;
            }
        }

    }
}
