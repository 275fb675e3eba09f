using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using System;
using System.Linq;

namespace cydevex.Module.Controllers.Security
{
    /// <summary>
    /// Prevents renaming the built-in roles whose names the rest of the system looks up by string.
    /// </summary>
    public class ProtectSystemRolesController : ObjectViewController<ObjectView, PermissionPolicyRole>
    {
        protected override void OnActivated()
        {
            base.OnActivated();

            // 1. Hook the SAVING engine event instead of the view screen widget
            this.ObjectSpace.ObjectSaving += ObjectSpace_ObjectSaving;

            // 2. Continue using the detail view for visual locking layout feedback
            if (View is DetailView detailView)
            {
                // Navigating to another role re-evaluates the lock, since the lock depends on each
                // record's stored name.
                detailView.CurrentObjectChanged += DetailView_CurrentObjectChanged;
                UpdateEditorState(detailView);
            }
        }

        protected override void OnDeactivated()
        {
            // Both handlers are detached so a reused object space does not keep calling a
            // deactivated controller.
            this.ObjectSpace.ObjectSaving -= ObjectSpace_ObjectSaving;

            if (View is DetailView detailView)
            {
                detailView.CurrentObjectChanged -= DetailView_CurrentObjectChanged;
            }
            base.OnDeactivated();
        }

        private void DetailView_CurrentObjectChanged(object sender, EventArgs e)
        {
            UpdateEditorState((DetailView)sender);
        }

        /// <summary>
        /// Matching is exact and case-sensitive; a role stored as, for example, "hr" is not
        /// protected.
        /// </summary>
        private readonly string[] _protectedRoles = { "Zaposlenik", "HR", "Voditelj", "Administrators", "Skladištar" };

        /// <summary>
        /// Fetches the true stored value from the database layer bypass the current memory container.
        /// </summary>
        private string GetOriginalRoleName(PermissionPolicyRole role)
        {
            // A new role has no stored copy, so its in-memory name is returned.
            if (ObjectSpace.IsNewObject(role))
            {
                return role.Name;
            }

            // A separate object space reads the committed row; the view's own object space would
            // return the edited in-memory name.
            using (IObjectSpace checkOs = Application.CreateObjectSpace(typeof(PermissionPolicyRole)))
            {
                var originalRole = checkOs.GetObjectByKey<PermissionPolicyRole>(ObjectSpace.GetKeyValue(role));
                // Null if the role was deleted from the database in the meantime.
                return originalRole?.Name;
            }
        }

        /// <summary>
        /// Visually locks the Name field when navigating between existing records.
        /// </summary>
        private void UpdateEditorState(DetailView detailView)
        {
            if (detailView.CurrentObject is PermissionPolicyRole currentRole)
            {
                string originalName = GetOriginalRoleName(currentRole);

                // New roles are never locked even when given a protected name, so such roles can
                // still be created.
                bool isSystemRoleOnDisk = !ObjectSpace.IsNewObject(currentRole) && _protectedRoles.Contains(originalName);

                // The appearance key "ProtectedSystemRole" is this controller's own key, so other
                // rules that disable the editor are kept.
                var nameEditor = detailView.FindItem("Name") as PropertyEditor;
                if (nameEditor != null)
                {
                    // Lock the editor while the stored role is a protected system role
                    nameEditor.AllowEdit["ProtectedSystemRole"] = !isSystemRoleOnDisk;
                }
            }
        }

        /// <summary>
        /// Intercepts the database save transaction. If the user accidentally ignored the grey UI text box
        /// and pasted or typed a changed name into the backend runtime property, we catch it at the database boundary.
        /// </summary>
        private void ObjectSpace_ObjectSaving(object sender, ObjectManipulatingEventArgs e)
        {
            // Runs for every saving object in the space; only roles are checked.
            if (e.Object is PermissionPolicyRole changedRole)
            {
                // Only validate pre-existing records, ignore completely new role creations
                if (!ObjectSpace.IsNewObject(changedRole))
                {
                    string originalName = GetOriginalRoleName(changedRole);

                    // Rename is blocked only when the stored name is protected; renaming some
                    // other role to a protected name is allowed.
                    if (!string.IsNullOrEmpty(originalName) &&
                        originalName != changedRole.Name &&
                        _protectedRoles.Contains(originalName))
                    {
                        // Throwing here cancels the whole commit, including other changes in the
                        // same object space.
                        throw new UserFriendlyException(
                            $"Zabranjeno je mijenjati naziv sistemske uloge '{originalName}'. " +
                            "Njezin naziv je ključan za rad sustava.");
                    }
                }
            }
        }
    }
}
