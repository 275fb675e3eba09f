/*
 * Adds a "send access data" action to the employee detail view and fills the absence summary texts
 * on the personal profile view. When the action runs, it gives the employee a new generated
 * password, forces a password change at the next logon, and creates an HTML email queue item that
 * carries the user name, the temporary password and the access addresses from the settings object.
 * The password change and the queued mail are committed together in one CommitChanges call, and
 * any failure rolls both back. The absence texts come from the employee's AbsenceBalance record
 * for the current year and, in December only, from the record for the next year.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.BusinessObjects.Communication;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.Persistent.Base;
using System;
using System.Linq;

namespace cydevex.Module.Controllers.HR {
    /// <summary>
    /// The action is exposed as a public property so that other controllers or the application
    /// model can reach it after construction.
    /// </summary>
    public class EmployeeObjectDetailViewController : ObjectViewController<DetailView, Employee> {
        public SimpleAction SendAccessDataAction { get; private set; }

        public EmployeeObjectDetailViewController() {
            // TargetViewId limits the action to the Employee_DetailView id, even though the
            // controller itself activates for every Employee detail view, including the profile
            // view handled below.
            SendAccessDataAction = new SimpleAction(this, "SendAccessDataAction", PredefinedCategory.Edit) {
                Caption = "Pošalji pristupne podatke",
                ConfirmationMessage = "Ovo će resetirati lozinku te poslati e-mail zaposleniku s pristupnim podatcima. Nastavi?",
                ImageName = "Actions_Send",
                ToolTip = "Šalje pristupne podatke zaposleniku",
                TargetViewId = "Employee_DetailView"
            };
            // The handler is attached once in the constructor, so it stays attached across
            // activations without being subscribed twice.
            SendAccessDataAction.Execute += SendAccessDataAction_Execute;
        }

        protected override void OnActivated() {
            base.OnActivated();
            // The "MailServiceActive" key hides the action while the global mail-service flag is
            // false, because a queued mail would then go nowhere. The flag is read again on each
            // activation, so a change takes effect when a view is next opened.
            SendAccessDataAction.Active["MailServiceActive"] = ValueManagers.GlobalValues.ActivatedMailService;
        }

        protected override void OnViewControlsCreated() {
            base.OnViewControlsCreated();
            // The absence texts are filled only after the view controls exist, since FindItem has
            // to return the StaticText items whose Text is set. Other Employee detail views skip
            // this step.
            if (View.Id == "MyProfile_DetailView") {
                UpdateAbsenceTotalText();
            }
        }

        private void UpdateAbsenceTotalText() {
            // The query passes false, so it reads the stored AbsenceBalance rows and does not see
            // unsaved objects in this object space. FirstOrDefault yields null when the employee
            // has no row for that year.
            if (View.CurrentObject is Employee currentEmployee) {
                var now = DateTime.Now;
                var currentYear = now.Year;
                var nextYear = currentYear + 1;
                var currentBalance = ObjectSpace.GetObjectsQuery<AbsenceBalance>(false).FirstOrDefault(b => b.Employee.Oid == currentEmployee.Oid && b.Year == currentYear);
                // postavljanje odsustva za sljedeću godinu na prosinac
                var nextBalance = now.Month == 12 ? ObjectSpace.GetObjectsQuery<AbsenceBalance>(false).FirstOrDefault(b => b.Employee.Oid == currentEmployee.Oid && b.Year == nextYear) : null;
                // nextDetail is non-null only in December, and only when a balance for next year
                // already exists; in every other month it stays null.
                var nextDetail = nextBalance != null ? $"za {nextYear}. godinu: {nextBalance.Remaining}" : null;

                // With no balance for the current year, only the "AbsenceLeft" text can change,
                // and only in December when next year's balance exists. The total, carried-over,
                // used and waiting texts keep whatever the layout gave them.
                if (currentBalance == null) {

                    if (nextDetail != null) {

                        if (View.FindItem("AbsenceLeft") is DevExpress.ExpressApp.Editors.StaticText tbLeft) {
                            tbLeft.Text = nextDetail;
                        }
                    }
                }
                if (currentBalance != null) {
                    if (View.FindItem("AbsenceTotal") is DevExpress.ExpressApp.Editors.StaticText tbTotal) {
                        tbTotal.Text = currentBalance.TotalInYear.ToString();
                    }
                    if (View.FindItem("AbsenceCarriedOver") is DevExpress.ExpressApp.Editors.StaticText tbCarried) {
                        tbCarried.Text = currentBalance.CarriedOver.ToString();
                    }
                    if (View.FindItem("AbsenceUsed") is DevExpress.ExpressApp.Editors.StaticText tbUsed) {
                        tbUsed.Text = currentBalance.UsedDays.ToString();
                    }
                    if (View.FindItem("AbsenceWaiting") is DevExpress.ExpressApp.Editors.StaticText tbWaiting) {
                        tbWaiting.Text = currentBalance.RequestedDays.ToString();
                    }
                    // For example, if this year's Remaining is 5 and next year's is 26 in
                    // December, the text shows 5 followed by next year's detail with 26 in
                    // parentheses. In other months it shows just 5.
                    if (View.FindItem("AbsenceLeft") is DevExpress.ExpressApp.Editors.StaticText tbLeft) {
                        // prikaz ostatka tekućeg odsustva
                        tbLeft.Text = nextDetail != null ? $"{currentBalance.Remaining} ({nextDetail})" : currentBalance.Remaining.ToString();
                    }
                }
            }
        }

        /// <summary>
        /// Run the steps in this order: set the password, fill the mail, then commit once, so that
        /// the stored password and the mailed password always match.
        /// </summary>
        private void SendAccessDataAction_Execute(object sender, SimpleActionExecuteEventArgs e) {
            try {
                // generiranje lozinke prema politici sigurnosti
                var newPassword = cydevex.Module.Code.Security.PasswordPolicyService.GenerateSecurePassword();
                // The settings singleton supplies ServerUri and MiddleTierUri, which appear in the
                // logo path, the links and the server address inside the mail body.
                var settings = cydevex.Module.BusinessObjects.System.CYDEVEX_Settings.GetInstance(ObjectSpace);
                // The cast throws if the current object is not an Employee. The catch below turns
                // that into a user-facing error after a rollback.
                var currentEmployee = (Employee)View.CurrentObject;

                // The password is only changed in the object space here; nothing is persisted
                // until CommitChanges.
                currentEmployee.SetPassword(newPassword);
                currentEmployee.ChangePasswordOnFirstLogon = true;

                // The mail is only stored as a queue item in this object space; nothing in this
                // method sends it.
                var mailItem = ObjectSpace.CreateObject<EmailQueueItem>();
                mailItem.ToRecipients = currentEmployee.Email;
                mailItem.Subject = "Pristupni podaci za Fabrikam portal - " + currentEmployee.FullName;
                // IsHtml must be true because the Body below is HTML markup, not plain text.
                mailItem.IsHtml = true;

                // brand boje za email
                string brandRed = "#d9232a";
                string brandDark = "#2b2b2b";
                string brandLight = "#f4f5f7";

                string logoUrl = string.Empty;
                // The comparison is case-insensitive. When ServerUri contains "dist", the logo is
                // taken from that server, with trailing slashes trimmed so the path joins with
                // exactly one slash. Otherwise a fixed distribution host is used.
                if (settings.ServerUri.ToLower().Contains("dist")) {
                    logoUrl = settings.ServerUri.TrimEnd('/') + "/logo_dark_257_89.png";
                }
                else {
                    logoUrl = "https://dist.fabrikam.example/logo_dark_257_89.png";
                }

                // The body is an interpolated verbatim string, so each doubled double-quote
                // produces one literal quote in the HTML. The brand colours, logo path, employee
                // names, new password and both server addresses are inserted directly into the
                // markup.
                mailItem.Body =
                    $@"
     <div style='font-family: ""Segoe UI"", Arial, sans-serif; max-width: 650px; margin: 0 auto; border: 1px solid #e0e0e0; border-radius: 8px; overflow: hidden; background-color: #ffffff;'>
         
         <div style='padding: 25px 30px; text-align: left; border-bottom: 3px solid {brandRed};'>
          <img src='{logoUrl}' alt='Fabrikam' width='104' height='36' style='width: 104px; height: 36px; display: block; border: 0;' />
         </div>

         <div style='padding: 30px; color: {brandDark}; line-height: 1.6;'>
             <h2 style='margin-top: 0; color: {brandDark}; font-size: 22px;'>Dobrodošli, {currentEmployee.FullName}</h2>
             <p style='font-size: 15px;'>Vaš korisnički račun za <b>Fabrikam portal</b> je uspješno kreiran. U nastavku se nalaze Vaši pristupni podaci i upute za prijavu.</p>
             
             <div style='background-color: {brandLight}; padding: 20px; border-left: 4px solid {brandRed}; border-radius: 0 4px 4px 0; margin: 25px 0;'>
                 <h4 style='margin: 0 0 15px 0; font-size: 16px; color: {brandDark};'>Vaši pristupni podaci:</h4>
                 <table style='width: 100%; border-collapse: collapse;'>
                     <tr>
                         <td style='width: 130px; padding: 5px 0; color: #555;'><b>Korisničko ime:</b></td>
                         <td style='padding: 5px 0; font-weight: bold; color: {brandDark};'>{currentEmployee.UserName}</td>
                     </tr>
                     <tr>
                         <td style='padding: 5px 0; color: #555;'><b>Privremena lozinka:</b></td>
                         <td style='padding: 5px 0;'><code style='background-color: #fff; padding: 3px 8px; border: 1px solid #ccc; border-radius: 4px; font-size: 14px; color: {brandRed};'>{newPassword}</code></td>
                     </tr>
                 </table>
             </div>

             <h4 style='font-size: 16px; margin-bottom: 10px;'>Načini pristupa:</h4>
             <ul style='margin-top: 0; padding-left: 20px; font-size: 15px;'>
                 <li style='margin-bottom: 15px;'>
                     <b>Web i Mobilna aplikacija (Android/iOS):</b><br/>
                     Pristupite putem preglednika ili unesite ovaj link u mobilnu aplikaciju:<br/>
                     <a href='{settings.ServerUri}' style='color: {brandRed}; text-decoration: none;'>{settings.ServerUri}</a>
                 </li>
                 <li>
                     <b>Desktop aplikacija (Windows):</b><br/>
                     Instalacijsku datoteku možete preuzeti ovdje:<br/>
                     <a href='https://dist.fabrikam.example' style='color: {brandRed}; text-decoration: none;'>https://dist.fabrikam.example</a>
                     
                     <div style='margin: 10px 0; padding: 10px; background-color: #fcfcfc; border: 1px solid #eeeeee; border-radius: 4px; font-size: 13px; color: #555;'>
                         <b>Upute za instalaciju:</b>
                         <ul style='margin: 5px 0 0 0; padding-left: 15px;'>
                             <li>Za instalaciju <b>nisu potrebne</b> administratorske ovlasti.</li>
                             <li>Ako preglednik ili Windows prikažu sigurnosno upozorenje, molimo Vas da ga ignorirate te odaberete <b>""Keep file""</b> (Zadrži) prilikom preuzimanja i <b>""Run anyway""</b> (Svejedno pokreni) prilikom pokretanja.</li>
                         </ul>
                     </div>

                     Prilikom prijave u Windows verziju, ako vas aplikacija traži koristite sljedeću adresu servera:<br/>
                     <code style='color: #555; background-color: {brandLight}; padding: 2px 6px; border-radius: 3px;'>{settings.MiddleTierUri}</code>
                 </li>
             </ul>

             <div style='text-align: center; margin: 40px 0 20px 0;'>
                 <a href='{settings.ServerUri}' 
                    style='background-color: {brandRed}; color: #ffffff; padding: 14px 30px; text-decoration: none; border-radius: 4px; display: inline-block; font-weight: bold; font-size: 15px;'>
                    PRIJAVI SE U PORTAL
                 </a>
             </div>
             <p style='color: #888; font-size: 13px; text-align: center; margin: 0;'>
                 <i>Napomena: Nakon prve prijave obavezna je promjena lozinke radi sigurnosti.</i>
             </p>
         </div>

         <div style='background-color: #1a1a1a; padding: 25px 30px; border-top: 1px solid #333; font-size: 13px; color: #cccccc;'>
             <p style='margin: 0 0 12px 0; font-weight: bold; font-size: 14px; color: #ffffff;'>Fabrikam portal</p>
             
             <p style='margin: 0 0 15px 0; line-height: 1.6;'>
                 <b>Fabrikam d.o.o.</b><br/>
                 Primjerna ulica 1, 10000 Grad<br/>
                 <a href='https://www.fabrikam.example' style='color: {brandRed}; text-decoration: none;'>www.fabrikam.example</a> | 
                 <a href='mailto:info@fabrikam.example' style='color: {brandRed}; text-decoration: none;'>info@fabrikam.example</a><br/>
                 OIB: 000 000 000 00
             </p>
             
             <hr style='border: none; border-top: 1px solid #444; margin: 15px 0;' />
             
             <p style='font-size: 11px; color: #999; text-align: justify; margin: 0; line-height: 1.4;'>
                 U sklopu zakonski propisane dužnosti o obavještavanju, želimo Vas transparentno informirati o rukovanju Vašim osobnim podacima. 
                 Na sljedećem linku <a href='https://www.fabrikam.example/zastitapodataka/' style='color: {brandRed}; text-decoration: underline;'>Izjava o zaštiti podataka</a> 
                 možete pronaći naše aktualne informacije o ovoj temi. Ukoliko imate problema s linkom, podatke možete dobiti.
             </p>
         </div>
     </div>";

                // One commit persists the new password, the first-logon flag and the queue item
                // together.
                ObjectSpace.CommitChanges();
                Application.ShowViewStrategy.ShowMessage("Pristupni podaci su uspješno stavljeni u red za slanje.", InformationType.Success, 3000);
            }
            catch (Exception ex) {
                // The inner exception's message is preferred because it usually holds the database
                // or provider detail behind a wrapping exception.
                var msg = ex.InnerException != null ? ex.InnerException.Message : ex.Message;
                // The rollback discards the password change and the unsaved queue item, so a
                // failed attempt leaves the employee as before.
                ObjectSpace.Rollback();
                // Throwing a UserFriendlyException lets the framework show the message to the user
                // as an error.
                throw new UserFriendlyException("Greška prilikom pripreme e-maila za slanje: " + msg);
            }
        }
    }
}
