/*
 * Customizes the framework's password reset for users. When the reset dialog opens, the password
 * field is prefilled with a generated password. When the dialog is confirmed, the chosen password
 * is checked against the password policy. If it passes and the current object is an Employee, the
 * employee's change date is stamped, a change at next logon is required, and an HTML email
 * containing the password is queued. One commit at the end saves the employee changes and the
 * queue entry together. The popup handler is attached in OnActivated and detached in
 * OnDeactivated, while the reset handler stays attached for the controller's whole lifetime.
 */
using cydevex.Module.BusinessObjects.Communication; 
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.Constants; 
using cydevex.Module.Code.Internationalization;
using cydevex.Module.Code.Security;
using DevExpress.Data.Helpers;
using DevExpress.ExpressApp;
 
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Editors;
using DevExpress.ExpressApp.Model;
using DevExpress.ExpressApp.Model.Core;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Updating;
using DevExpress.ExpressApp.Utils;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Persistent.Base;
using DevExpress.Persistent.BaseImpl;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;

using DevExpress.Xpo;
using DevExpress.Xpo.Metadata;
using System;
using System.Linq;
using System.Net;

namespace cydevex.Module.Controllers.Security
{
    public class CustomResetPasswordController : ResetPasswordController
    {
        /// <summary>
        /// Subscribed once in the constructor rather than per activation, so the reset logic cannot
        /// be attached twice.
        /// </summary>
        public CustomResetPasswordController()
        {
            // Register the engine logic to the framework's built-in event
            CustomResetPassword += CustomResetPasswordController_CustomResetPassword;
        }

        protected override void OnActivated()
        {
            base.OnActivated();

            // Wire up the PRE-POPULATION event on the native framework action
            if (ResetPasswordAction != null)
            {
                // Attached on every activation; the matching detach in OnDeactivated keeps
                // repeated activations from stacking handlers.
                ResetPasswordAction.CustomizePopupWindowParams += ResetPasswordAction_CustomizePopupWindowParams;
            }
        }

        /// <summary>
        /// Runs while the popup is being built, before the user sees it. The administrator can
        /// still overwrite the generated value, and whatever is confirmed is validated again by the
        /// reset handler.
        /// </summary>
        private void ResetPasswordAction_CustomizePopupWindowParams(object sender, CustomizePopupWindowParamsEventArgs e)
        {
            // Verify that the popup view contains our parameter data object
            if (e.View != null)
            {
                // The as-cast yields null when the popup shows some other object type, and
                // prefilling is then skipped.
                var parameters = e.View.CurrentObject as ResetPasswordParameters;
                if (parameters != null)
                {
                    // Pre-fill the editor with a valid password so no size/policy warnings show inside the dialog UI.
                    parameters.Password = PasswordPolicyService.GenerateSecurePassword();
                }
            }
        }

        /// <summary>
        /// Order matters: validation comes first, then the Employee updates and the queued email,
        /// and finally one commit. A rejected password therefore leaves nothing changed by this
        /// handler.
        /// </summary>
        private void CustomResetPasswordController_CustomResetPassword(object sender, CustomResetPasswordEventArgs e)
        {
          

            // Obtain the selected user and new string password
            string newPassword = e.ResetPasswordParameters.Password;

            // 1. APPLY YOUR CUSTOM PASSWORD POLICY BONES
            var passwordPolicy = new cydevex.Module.Code.Security.PasswordPolicyService();
            // The async policy check is awaited synchronously because the framework event handler
            // is synchronous. Item1 is the pass flag and Item2 is the message shown when it fails.
            var validationResult = passwordPolicy.ValidatePasswordAsync(newPassword).GetAwaiter().GetResult();

            if (!validationResult.Item1)
            {
                // The event is marked handled before throwing; the UserFriendlyException message
                // then reaches the user as a normal error.
                e.Handled = true;
                throw new UserFriendlyException(validationResult.Item2);
            }

            // 2. RUN CUSTOM SECURITY PROPERTY UPDATES
            var user = View.CurrentObject as Employee;
            // Only an Employee receives the timestamps and the email. For any other current object
            // the commit below still runs, but it has nothing of this handler's to save.
            if (user != null)
            {
                // Stamp the reset time in local time (OperationSystemDateTime)
                user.LastPasswordChangeDate = DateTime.Now;

                // Check the boolean on first logon so the user is forced to change it permanently alone
                user.ChangePasswordOnFirstLogon = true;

                // Dispatch outbound system notification
                SendPasswordResetEmail(user, newPassword);
            }

            // 3. SAVE CHANGES
            // Commit any custom security parameter modifications safely to the database
            ObjectSpace.CommitChanges();
        }


        /// <summary>
        /// Creates the queue item in the controller's ObjectSpace without committing it. The item
        /// is persisted only by the later CommitChanges in the reset handler, so calling this
        /// elsewhere requires a commit afterwards.
        /// </summary>
        private void SendPasswordResetEmail(Employee user, string temporaryPassword)
        {
            // Look up system settings for the application URL
            var settings = CYDEVEX_Settings.GetInstance(ObjectSpace);

            // Create an entry inside the persistent EmailQueueItem database table
            var queueItem = ObjectSpace.CreateObject<EmailQueueItem>();

            // Centralized Corporate UI Theme Palette
            const string primaryRed = "#d9232a";
            // Colors are constants inserted unencoded into the inline CSS of the body.
            const string darkText = "#2b2b2b";
            const string secondaryBg = "#f4f5f7";

            // Dynamically assemble the absolute URL path of the transparent wordmark logo
            string logoUrl = string.Empty;
            // The match is case-insensitive because ServerUri is lowered first. When it matches,
            // the logo is built from ServerUri with any trailing slashes trimmed: a URI ending in
            // "/" and one without it give the same logo address. Otherwise a fixed absolute
            // address is used.
            if (settings.ServerUri.ToLower().Contains("dist"))
            {
                // Development Sandbox: Resolve from your active staging server
                logoUrl = $"{settings.ServerUri.TrimEnd('/')}/logo_dark_257_89.png";
            }
            else
            {
                // Production Environment: Resolve directly from your live public dist server
                logoUrl = "https://dist.orbis-portal.example/logo_dark_257_89.png";
            }

            // The recipient is the employee's stored email address; the admin running the reset is
            // not copied.
            queueItem.ToRecipients = user.Email;
            // The subject is plain text, so the full name is concatenated without HTML encoding.
            queueItem.Subject = "Resetirana lozinka za Orbis portal - " + user.FullName;
            // IsHtml marks the body below for HTML rendering rather than plain text.
            queueItem.IsHtml = true;

            // Every user-controlled or settings value is HTML-encoded before interpolation. For
            // example, a name containing "&" or "<" becomes "&amp;" or "&lt;" and cannot alter the
            // markup.
            string htmlFullName = WebUtility.HtmlEncode(user.FullName);
            string htmlUserName = WebUtility.HtmlEncode(user.UserName);
            // The password is encoded too, so characters like "<" or "'" in a generated password
            // display literally inside the code element.
            string htmlPassword = WebUtility.HtmlEncode(temporaryPassword);
            string htmlServerUri = WebUtility.HtmlEncode(settings.ServerUri);
            // The logo address is encoded for the single-quoted src attribute, as is the server
            // URI for the login button's href.
            string htmlLogoUrl = WebUtility.HtmlEncode(logoUrl);

            // In this verbatim interpolated string, doubled quotes produce literal quotes around
            // the font name, and single quotes delimit the HTML attributes. Only the encoded
            // values and the color constants are interpolated.
            queueItem.Body = $@"
            <div style='font-family: ""Segoe UI"", Arial, sans-serif; max-width: 650px; margin: 0 auto; border: 1px solid #e0e0e0; border-radius: 8px; overflow: hidden; background-color: #ffffff;'>
                
                <div style='padding: 25px 30px; text-align: left; border-bottom: 3px solid {primaryRed};'>
                 <img src='{htmlLogoUrl}' alt='Orbis' width='104' height='36' style='width: 104px; height: 36px; display: block; border: 0;' />
                </div>

                <div style='padding: 30px; color: {darkText}; line-height: 1.6;'>
                    <h2 style='margin-top: 0; color: {darkText}; font-size: 22px;'>Resetirana lozinka</h2>
                    <p style='font-size: 15px;'>Poštovani/a <b>{htmlFullName}</b>,</p>
                    <p style='font-size: 15px;'>Vaša lozinka za pristup <b>Orbis portalu</b> je uspješno resetirana od strane administratora. U nastavku se nalazi Vaša nova privremena lozinka.</p>
                    
                    <div style='background-color: {secondaryBg}; padding: 20px; border-left: 4px solid {primaryRed}; border-radius: 0 4px 4px 0; margin: 25px 0;'>
                        <table style='width: 100%; border-collapse: collapse;'>
                            <tr>
                                <td style='width: 140px; padding: 5px 0; color: #555;'><b>Korisničko ime:</b></td>
                                <td style='padding: 5px 0; font-weight: bold; color: {darkText};'>{htmlUserName}</td>
                            </tr>
                            <tr>
                                <td style='padding: 5px 0; color: #555;'><b>Privremena lozinka:</b></td>
                                <td style='padding: 5px 0;'><code style='background-color: #fff; padding: 3px 8px; border: 1px solid #ccc; border-radius: 4px; font-size: 14px; color: {primaryRed};'>{htmlPassword}</code></td>
                            </tr>
                        </table>
                    </div>

                    <div style='text-align: center; margin: 30px 0 20px 0;'>
                        <a href='{htmlServerUri}' 
                           style='background-color: {primaryRed}; color: #ffffff; padding: 14px 30px; text-decoration: none; border-radius: 4px; display: inline-block; font-weight: bold; font-size: 15px;'>
                           PRIJAVI SE U PORTAL
                        </a>
                    </div>
                    
                    <p style='color: #888; font-size: 13px; text-align: center; margin: 0;'>
                        <i>Napomena: Prilikom sljedeće prijave sustav će od Vas automatski zatražiti da postavite novu, trajnu lozinku radi sigurnosti.</i>
                    </p>
                </div>

                <div style='background-color: #1a1a1a; padding: 25px 30px; border-top: 1px solid #333; font-size: 13px; color: #cccccc;'>
                    <p style='margin: 0 0 12px 0; font-weight: bold; font-size: 14px; color: #ffffff;'>Orbis portal</p>
                    
                    <p style='margin: 0 0 15px 0; line-height: 1.6;'>
                        <b>Orbis d.o.o.</b><br/>
                        Glavna ulica 1, 10000 Grad<br/>
                        <a href='https://www.orbis-portal.example' style='color: {primaryRed}; text-decoration: none;'>www.orbis-portal.example</a> | 
                        <a href='mailto:info@orbis-portal.example' style='color: {primaryRed}; text-decoration: none;'>info@orbis-portal.example</a><br/>
                        OIB: 000 000 000 00
                    </p>
                    
                    <hr style='border: none; border-top: 1px solid #444; margin: 15px 0;' />
                    
                    <p style='font-size: 11px; color: #999; text-align: justify; margin: 0; line-height: 1.4;'>
                        U sklopu zakonski propisane dužnosti o obavještavanju, želimo Vas transparentno informirati o rukovanju Vašim osobnim podacima. 
                        Na sljedećem linku <a href='https://www.orbis-portal.example/zastitapodataka/' style='color: {primaryRed}; text-decoration: underline;'>Izjava o zaštiti podataka</a> 
                        možete pronaći naše aktualne informacije o ovoj temi. Ukoliko imate problema s linkom, podatke možete dobiti.
                    </p>
                </div>
            </div>";
        }

        /// <summary>
        /// Detaches the popup handler added in OnActivated before the base deactivation runs.
        /// </summary>
        protected override void OnDeactivated()
        {
            // Clean up the event listener to prevent memory leaks
            if (ResetPasswordAction != null)
            {
                ResetPasswordAction.CustomizePopupWindowParams -= ResetPasswordAction_CustomizePopupWindowParams;
            }
            base.OnDeactivated();
        }
    }
}
