/*
 * Replaces the main window's status bar item that shows the logged-on user name with the
 * employee's full name, and lets a double-click open that employee's record read-only. The
 * controller works only in the main window and listens for TemplateChanged while it is active. On
 * each template change it searches the bar manager's items for the first caption that contains the
 * current user name. When the current user is an Employee, it rewrites that item and attaches a
 * double-click handler. The handler calls OpenUserProfile, which loads the employee into a new
 * object space and shows it in a detail view.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Model;
using DevExpress.XtraBars;
using System.Linq;
using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;

namespace cydevex.Module.Win.Controllers.Global
{
    public class WinStatusBarFullNameController : WindowController
    {
        public WinStatusBarFullNameController()
        {
            TargetWindowType = WindowType.Main;
        }

        protected override void OnActivated()
        {
            base.OnActivated();
            // The bar items are read in the handler, once the window has a template to hold them;
            // OnDeactivated removes the subscription.
            Window.TemplateChanged += Window_TemplateChanged;
        }

        protected override void OnDeactivated()
        {
            Window.TemplateChanged -= Window_TemplateChanged;
            base.OnDeactivated();
        }

        private void Window_TemplateChanged(object sender, System.EventArgs e)
        {
            if (Window.Template is DevExpress.ExpressApp.Win.Controls.IBarManagerHolder barManagerHolder && barManagerHolder.BarManager != null)
            {
                DevExpress.XtraBars.BarItem foundItem = null;
                var username = SecuritySystem.CurrentUserName;
                
                foreach (BarItem item in barManagerHolder.BarManager.Items)
                {
                    // The null check skips items without a caption; break keeps only the first
                    // match.
                    if (item.Caption != null && item.Caption.Contains(username))
                    {
                        foundItem = item;
                        break;
                    }
                }

                if (foundItem != null)
                {
                    var employee = SecuritySystem.CurrentUser as Employee;
                    if (employee != null)
                    {
                        foundItem.Caption = "Korisnik: " + employee.FullName;
                        foundItem.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph;
                        
                        foundItem.ItemDoubleClick += (s, args) => OpenUserProfile(employee);
                    }
                }
            }
        }

        private void OpenUserProfile(Employee employee)
        {
            var os = Application.CreateObjectSpace(typeof(Employee));
            // GetObject returns this object space's copy of the security system's user, so the
            // detail view works on an object that belongs to its own object space.
            var objToShow = os.GetObject(employee);
            if (objToShow != null)
            {
                var detailView = Application.CreateDetailView(os, objToShow);
                // View mode opens the profile read-only until the user switches to editing.
                detailView.ViewEditMode = DevExpress.ExpressApp.Editors.ViewEditMode.View;
                Application.ShowViewStrategy.ShowViewFromCommonView(detailView, Window, null);
            }
        }
    }
}
