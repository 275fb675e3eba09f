using System;
using System.ComponentModel;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using cydevex.Module.BusinessObjects;
using cydevex.Module.Code.Security;

namespace cydevex.Module.Controllers.Security;

/// <summary>
/// Enforces the password policy before a password change and records when the password was last
/// changed.
/// </summary>
public class CustomChangePasswordController : ChangePasswordController
{
    public CustomChangePasswordController()
    {
        CustomChangePassword += CustomChangePasswordController_CustomChangePassword;
    }

    private void CustomChangePasswordController_CustomChangePassword(object sender, CustomChangePasswordEventArgs e)
    {
        // Dohvat nove lozinke koju je korisnik upisao u prozoru
        string newPassword = e.ChangePasswordParameters.NewPassword;

        // Provjera lozinke prema sigurnosnoj politici
        var policyService = new PasswordPolicyService();
        // The async policy check is blocked on synchronously because the event handler cannot
        // await.
        var (isValid, errorMessage) = policyService.ValidatePasswordAsync(newPassword).GetAwaiter().GetResult();

        if (!isValid)
        {
            // Ispravno DevExpress ponašanje: HandledEventArgs setter definira hoće li sustav
            // standardnim mehanizmima nastaviti s materijalnom izmjenom identiteta ili zaustaviti proces
            e.Handled = true;
            // Throwing after setting Handled aborts the change and shows the policy message to the
            // user.
            throw new UserFriendlyException(errorMessage!);
        }

        // Ako je lozinka validna, ažurira se datum zadnje promjene lozinke
        if (Application.Security.User is ApplicationUser user)
        {
            // Uses local time; comparisons with this date must also use local time. The date is
            // set on the view's copy of the user, which the commit below stores.
            ObjectSpace.GetObject(user).LastPasswordChangeDate = DateTime.Now;
            ObjectSpace.CommitChanges();
        }
    }
}
