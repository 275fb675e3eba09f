using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Editors;

namespace cydevex.Win.Controllers.HR;

/// <summary>
/// Stands in for the static texts of the MyProfile_DetailView layout in the application model (not
/// in the repository): the leave balance lines that EmployeeObjectDetailViewController fills once
/// the view's controls exist.
/// </summary>
public class MyProfileLayoutController : ViewController<DetailView>
{
    private static readonly (string Id, string Caption)[] BalanceTexts =
    [
        ("AbsenceTotal", "Godišnji odmor ukupno"),
        ("AbsenceCarriedOver", "Preneseno iz prošle godine"),
        ("AbsenceUsed", "Iskorišteno"),
        ("AbsenceWaiting", "Na čekanju"),
        ("AbsenceLeft", "Preostalo")
    ];

    public MyProfileLayoutController()
    {
        TargetViewId = "MyProfile_DetailView";
    }

    protected override void OnActivated()
    {
        base.OnActivated();
        foreach (var (id, caption) in BalanceTexts)
            if (View.FindItem(id) == null) View.AddItem(new StaticText(id, "") { Caption = caption });
    }
}
