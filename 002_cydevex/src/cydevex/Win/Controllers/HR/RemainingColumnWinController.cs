/*
 * Shows the Remaining column in bold, two points larger, in AbsenceBalance list views that use the
 * WinForms grid editor. The cell style handler is attached once the view controls exist and
 * detached when the controller deactivates.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Win.Editors;
using DevExpress.XtraGrid.Views.Grid;
using cydevex.Module.BusinessObjects.HR;
using System.Drawing;

namespace cydevex.Win.Controllers.HR;

public class RemainingColumnWinController : ObjectViewController<ListView, AbsenceBalance>
{
    protected override void OnViewControlsCreated()
    {
        base.OnViewControlsCreated();
        if (View.Editor is GridListEditor gridEditor)
        {
            var gridView = gridEditor.GridView;
            if (gridView != null)
            {
                gridView.RowCellStyle += GridView_RowCellStyle;
            }
        }
    }

    private void GridView_RowCellStyle(object sender, RowCellStyleEventArgs e)
    {
        // The handler fires for every drawn cell, so only Remaining cells are changed. For
        // example, an 8.25pt font becomes 10.25pt bold.
        if (e.Column != null && e.Column.FieldName == nameof(AbsenceBalance.Remaining))
        {
            // Make the font slightly larger and bold to decorate it
            Font font = e.Appearance.Font;
            e.Appearance.Font = new Font(font.FontFamily, font.Size + 2f, FontStyle.Bold);
        }
    }

    protected override void OnDeactivated()
    {
        if (View.Editor is GridListEditor gridEditor)
        {
            if (gridEditor.GridView != null)
            {
                // Detaching here keeps the handler from staying attached to the grid after the
                // controller deactivates.
                gridEditor.GridView.RowCellStyle -= GridView_RowCellStyle;
            }
        }
        base.OnDeactivated();
    }
}
