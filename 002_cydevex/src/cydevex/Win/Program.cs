/*
 * Starts the Windows client in three stages: Velopack start-up handling, a borderless splash form
 * that checks for updates, and then the XAF application. The splash form runs its own message
 * loop. Its Shown handler reads the update address from app settings, calls UpdateService, and
 * closes the form whatever the outcome, which ends that first Application.Run. ApplicationBuilder
 * assembles the framework and solution modules, a non-persistent object space provider, and
 * middle-tier security against a configured server with password and Azure AD logon. It also
 * serves as the design-time application factory.
 */
using System;
using System.Configuration;
using System.Security.Claims;
using System.Windows.Forms;
using System.Diagnostics;
using System.IO;
using System.Threading.Tasks;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;
using DevExpress.ExpressApp.ApplicationBuilder;
using DevExpress.ExpressApp.Win.ApplicationBuilder;
using DevExpress.ExpressApp.Design;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Win;
using DevExpress.ExpressApp.FileAttachments.Win;
using DevExpress.ExpressApp.Dashboards.Win;
using DevExpress.ExpressApp.CloneObject;
using DevExpress.ExpressApp.StateMachine;
using DevExpress.ExpressApp.ConditionalAppearance;
using DevExpress.ExpressApp.Scheduler.Win;
using DevExpress.ExpressApp.Validation;
using DevExpress.ExpressApp.ViewVariantsModule;
using DevExpress.ExpressApp.Notifications;
using DevExpress.Persistent.BaseImpl;
using DevExpress.ExpressApp.TreeListEditors.Win;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp.PivotGrid.Win;
using DevExpress.ExpressApp.Office.Win;
using DevExpress.ExpressApp.ReportsV2.Win;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.ExpressApp.ReportsV2;
using DevExpress.Persistent.Base;
using cydevex.Win.Code.Services;
using System.Net.Http.Json;
using cydevex.Module.Services;
using Velopack;
using DevExpress.Xpo;

namespace cydevex.Win {
    internal static class Program {
        [STAThread]
        public static int Main(string[] args) {
            // Runs before any window is created, so Velopack's install and update hooks are
            // handled ahead of the UI.
            VelopackApp.Build().Run();
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            // Application.Run(updateForm) below blocks until the Shown handler closes this form,
            // and only then does the XAF start-up continue.
            using (var updateForm = new Form())
            {
                updateForm.Text = "cyledor portal";
                updateForm.StartPosition = FormStartPosition.CenterScreen;
                updateForm.FormBorderStyle = FormBorderStyle.None;
                updateForm.TopMost = true;
                
                var assembly = System.Reflection.Assembly.GetExecutingAssembly();
                var splashImageResourceName = "cydevex.Win.Images.cyledor_background.jpg";
                System.Drawing.Image bgImage = null;
                // The image is copied into a new Bitmap while the stream is still open, because an
                // Image from FromStream needs its stream for its whole lifetime; the copy stays
                // valid after both using blocks dispose.
                using (var stream = assembly.GetManifestResourceStream(splashImageResourceName))
                { if (stream != null) using (var img = System.Drawing.Image.FromStream(stream)) bgImage = new System.Drawing.Bitmap(img); }
                
                if (bgImage != null)
                {
                    updateForm.BackgroundImage = bgImage;
                    updateForm.BackgroundImageLayout = ImageLayout.Stretch;
                    // Height follows the image's aspect ratio at a fixed width of 600; a 1920×1080
                    // image gives aspect 1.777… and height (int)(600 / 1.777…) = 337.
                    var aspect = (float)bgImage.Width / bgImage.Height;
                    var targetWidth = 600; 
                    var targetHeight = (int)(targetWidth / aspect);
                    updateForm.Size = new System.Drawing.Size(targetWidth, targetHeight);
                }
                else
                {
                    // If the embedded resource is missing, a plain black 400×250 form is used
                    // instead.
                    updateForm.Size = new System.Drawing.Size(400, 250);
                    updateForm.BackColor = System.Drawing.Color.Black;
                }
                
                var lblCompany = new Label()
                {
                    Text = "cyledor croatia d.o.o.",
                    ForeColor = System.Drawing.Color.White,
                    Font = new System.Drawing.Font("Segoe UI", 12F, System.Drawing.FontStyle.Bold),
                    Location = new System.Drawing.Point(15, 15),
                    AutoSize = true,
                    BackColor = System.Drawing.Color.Transparent
                };
                updateForm.Controls.Add(lblCompany);
                
                var lblTitle = new Label()
                {
                    Text = "cyledor portal",
                    ForeColor = System.Drawing.Color.White,
                    Font = new System.Drawing.Font("Segoe UI", 24F, System.Drawing.FontStyle.Bold),
                    Dock = DockStyle.Fill,
                    TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
                    BackColor = System.Drawing.Color.Transparent
                };
                updateForm.Controls.Add(lblTitle);
                // lblTitle fills the whole form, so the company label is brought to the front to
                // stay visible over it; the status label is brought forward the same way.
                lblCompany.BringToFront();
                
                var lblStatus = new Label()
                {
                    Text = "Provjera ažuriranja sustava...",
                    ForeColor = System.Drawing.Color.White,
                    Font = new System.Drawing.Font("Segoe UI", 14F, System.Drawing.FontStyle.Bold),
                    Dock = DockStyle.Bottom,
                    TextAlign = System.Drawing.ContentAlignment.BottomCenter,
                    Padding = new Padding(10),
                    AutoSize = false,
                    Height = 60,
                    BackColor = System.Drawing.Color.Transparent
                };
                updateForm.Controls.Add(lblStatus);
                lblStatus.BringToFront();
                
                // The async handler runs once the form is first shown; the 500 ms delay gives the
                // splash time to appear before the update work starts.
                updateForm.Shown += async (sender, e) =>
                {
                    await Task.Delay(500);
                    try
                    {
                        var updateUrl = ConfigurationManager.AppSettings["UpdateUrl"];
                        // A missing or blank UpdateUrl skips the check, and the finally block
                        // closes the form right away.
                        if (!string.IsNullOrWhiteSpace(updateUrl))
                        {
                            await UpdateService.CheckAndApplyUpdatesAsync(updateUrl);
                        }
                    }
                    catch (Exception ex)
                    {
                        // The failure is written to the console and shown in the status label, but
                        // the finally block closes the form straight after, and start-up goes on
                        // without an update.
                        Console.WriteLine("Update check failed during startup: " + ex.Message);
                        lblStatus.Text = "Update check failed during startup.";
                    }
                    finally
                    {
                        // Closing the form is what ends the first message loop. It runs whether
                        // the check succeeded, was skipped or threw.
                        updateForm.Close();
                    }
                };
                
                Application.Run(updateForm);
            }
            
            // These global framework and editor settings are applied before the application is
            // built, so the modules and forms created afterwards pick them up.
            FrameworkSettings.DefaultSettingsCompatibilityMode = FrameworkSettingsCompatibilityMode.Latest;
            SecurityStrategy.AutoAssociationReferencePropertyMode = ReferenceWithoutAssociationPermissionsMode.All;
            DevExpress.XtraEditors.WindowsFormsSettings.LoadApplicationSettings();
            DevExpress.Utils.ToolTipController.DefaultController.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip;
            // The trace log goes under the per-user application data folder only when the settings
            // ask for that location.
            if (Tracing.GetFileLocationFromSettings() == DevExpress.Persistent.Base.FileLocation.CurrentUserApplicationDataFolder)
                Tracing.LocalUserAppDataPath = Application.LocalUserAppDataPath;
            Tracing.Initialize();
            var winApplication = ApplicationBuilder.BuildApplication();
            // Errors from Setup or Start close the splash and go to the application's own
            // exception handler; Main returns 0 in both cases.
            try {
                winApplication.Setup();
                winApplication.Start();
            }
            catch(Exception e) {
                winApplication.StopSplash();
                winApplication.HandleException(e);
            }
            return 0;
        }

        /// <summary>
        /// Starts the tray agent executable from the application folder when no process of that
        /// name is running. Nothing happens if the file isn't there.
        /// </summary>
        private static void EnsureTrayAppIsRunning()
        {
            var trayAppName = "cydevex-TrayAgent";
            var trayProcesses = Process.GetProcessesByName(trayAppName);
            if (trayProcesses.Length == 0)
            {
                var trayAppPath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, trayAppName + ".exe");
                if (File.Exists(trayAppPath))
                {
                    Process.Start(new ProcessStartInfo { FileName = trayAppPath, UseShellExecute = true });
                }
            }
        }
    }

    public class ApplicationBuilder : IDesignTimeApplicationFactory {
        public static WinApplication BuildApplication() {
            var builder = WinApplication.CreateBuilder();
            builder.UseApplication<cydevexWindowsFormsApplication>();
            // Framework modules are registered with their options, followed by the solution's
            // shared module and its Windows module.
            builder.Modules
                .AddCharts()
                .AddCloning()
                .AddConditionalAppearance()
                .AddDashboards(options => {
                    options.DashboardDataType = typeof(DevExpress.Persistent.BaseImpl.DashboardData);
                    options.DesignerFormStyle = DevExpress.XtraBars.Ribbon.RibbonFormStyle.Ribbon;
                })
                .AddFileAttachments()
                .AddNotifications()
                .AddOffice()
                .AddPivotGrid()
                .AddReports(options => {
                    options.EnableInplaceReports = true;
                    options.ReportDataType = typeof(DevExpress.Persistent.BaseImpl.ReportDataV2);
                    // Report layouts are stored as XML in the ReportDataV2 type.
                    options.ReportStoreMode = DevExpress.ExpressApp.ReportsV2.ReportStoreModes.XML;
                })
                .AddScheduler()
                .AddStateMachine(options => {
                    options.StateMachineStorageType = typeof(DevExpress.ExpressApp.StateMachine.Xpo.XpoStateMachine);
                })
                .AddTreeListEditors()
                .AddValidation(options => {
                    options.AllowValidationDetailsAccess = false;
                })
                .AddViewVariants()
                .Add<cydevex.Module.cydevexModule>()
                .Add<cydevexWinModule>();
            builder.ObjectSpaceProviders
                .AddNonPersistent();
            builder.Security
                .UseMiddleTierMode(options =>
                {
                    var serverUrlString = ConfigurationManager.AppSettings["MiddleTierServerUrl"];
                    // Only an absolute http or https address passes. A missing key yields null,
                    // TryCreate fails, and the logon stops with a message quoting the value, or a
                    // placeholder when it is null.
                    if (!Uri.TryCreate(serverUrlString, UriKind.Absolute, out Uri parsedServerUri) 
                        || (parsedServerUri.Scheme != Uri.UriSchemeHttp && parsedServerUri.Scheme != Uri.UriSchemeHttps))
                    {
                        throw new UserFriendlyException($"Adresa servera nije ispravno konfigurirana.{Environment.NewLine}Provjerite konfiguracijsku datoteku.{Environment.NewLine}Adresa servera nedostaje ili je neispravna: '{serverUrlString ?? "(prazno)"}'");
                    }
                    options.BaseAddress = parsedServerUri;
                    // Each HttpClient that is created gets a JSON Accept header and becomes
                    // CryptoHelper's key source. Whenever the provider is invoked, the key is
                    // fetched from api/EncryptionKey. Task.Run moves that call off the UI
                    // synchronization context before the code blocks on its result.
                    options.Events.OnHttpClientCreated = client => {
                        client.DefaultRequestHeaders.Add("Accept", "application/json");
                        
                        CryptoHelper.UseKeyProvider(() => 
                        {
                            return Task.Run(() => client.GetFromJsonAsync<string>("api/EncryptionKey")).GetAwaiter().GetResult();
                        });
                    };
                    // Handled = true replaces the built-in logon. The logon parameters are posted,
                    // and the body is read as a string before the status is checked, so on 401 it
                    // becomes the failure message. Any other error status throws from
                    // EnsureSuccessStatusCode. On success the token becomes the bearer header for
                    // later calls.
                    options.Events.OnCustomAuthenticate = (sender, security, args) => {
                        args.Handled = true;
                        var response = args.HttpClient.PostAsJsonAsync("api/Authentication/Authenticate", (AuthenticationStandardLogonParameters)args.LogonParameters).GetAwaiter().GetResult();
                        var token = (string)response.Content.ReadFromJsonAsync(typeof(string)).GetAwaiter().GetResult();
                        if(response.StatusCode == System.Net.HttpStatusCode.Unauthorized) {
                            DevExpress.ExpressApp.XafExceptions.Authentication.ThrowAuthenticationFailedFromResponse(token);
                        }
                        response.EnsureSuccessStatusCode();
                        args.HttpClient.DefaultRequestHeaders.Authorization = new System.Net.Http.Headers.AuthenticationHeaderValue("bearer", token);
                    };
                })
                .AddPasswordAuthentication()
                .AddAzureAD(options => {
                    // Azure AD values come straight from app settings; Scopes is a one-element
                    // array holding the single configured scope string.
                    options.ClientId = ConfigurationManager.AppSettings["azureAD_ClientId"];
                    options.TenantId = ConfigurationManager.AppSettings["azureAD_TenantId"];
                    options.Instance = ConfigurationManager.AppSettings["azureAD_Instance"];
                    options.Scopes = new[] { ConfigurationManager.AppSettings["azureAD_Scopes"] };
                    options.SchemeName = ConfigurationManager.AppSettings["middleTierServer_SchemeName"];
                });
            builder.AddBuildStep(application => {

            });
            // Error logging is scoped, while the database logger provider is a single instance
            // shared by the whole application.
            builder.Services.AddScoped<IErrorLoggingService, ErrorLoggingService>();
            builder.Services.AddSingleton<ILoggerProvider, DatabaseLoggerProvider>();
            return builder.Build();
        }
        /// <summary>
        /// Design-time tools call this. It sets the user and role types for design mode, then
        /// builds the same application as at run time.
        /// </summary>
        XafApplication IDesignTimeApplicationFactory.Create() {
            MiddleTierClientSecurityBase.DesignModeUserType = typeof(cydevex.Module.BusinessObjects.ApplicationUser);
            MiddleTierClientSecurityBase.DesignModeRoleType = typeof(DevExpress.Persistent.BaseImpl.PermissionPolicy.PermissionPolicyRole);
            return BuildApplication();
        }
    }
}
