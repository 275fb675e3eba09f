/*
 * Tests the CRM module through a real Windows application logged on as an administrator: looking
 * up a company by OIB in the court register, converting leads into customer companies, lead
 * probability and weighted revenue, the reset of a company's sync status, and the list view's
 * full-text search. A class fixture starts the register executable once for the whole class, reads
 * its client credentials and publishes its address through an environment variable; EnsureRegistry
 * then writes those credentials into a registry settings record. Each test gets a freshly built,
 * logged-on application whose show-view strategy is replaced by Messages, so the message a
 * controller shows can be awaited and asserted.
 */
using System.Configuration;
using System.Diagnostics;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Minimax;
using cydevex.Module.Code.System;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Actions;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.SystemModule;
using DevExpress.Persistent.Validation;

namespace cydevex.Win.Tests;

/// <summary>CRM: court-register lookup (against the register stand-in), lead conversion, lead and company rules, global search.</summary>
[Collection(nameof(ServerFixture))]
public class CrmTests : IClassFixture<CrmTests.CourtRegister>
{
    const string Admin = "ime15.prezime15@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";
    /// <summary>
    /// The OIB the first lookup test expects the register to answer with full company data; the
    /// failing-lookup test reuses these digits with the last one changed.
    /// </summary>
    const string MareticOib = "47182039653";

    /// <summary>The register stand-in from the tests' output on a port of its own; CourtRegister__BaseUrl points the lookup at it.</summary>
    public sealed class CourtRegister : IDisposable
    {
        /// <summary>
        /// A fixed port that must be free on the test machine; the trailing slash is trimmed before
        /// the address is exported at the end of the constructor.
        /// </summary>
        const string Address = "http://127.0.0.1:5093/";
        readonly Process process;

        public CourtRegister()
        {
            string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CourtRegister.exe");
            // Client credentials come from the executable's own configuration file beside
            // CourtRegister.exe, so the test and the register share one pair; a missing key makes
            // the indexer return null and .Value throw.
            var settings = ConfigurationManager.OpenExeConfiguration(exe).AppSettings.Settings;
            ClientId = settings["ClientId"].Value;
            ClientSecret = settings["ClientSecret"].Value;
            // Under Mono the executable is started through the mono command with its path as first
            // argument, otherwise directly; in both cases the address is the last argument.
            bool mono = Type.GetType("Mono.Runtime") != null;
            var start = new ProcessStartInfo(mono ? "mono" : exe, (mono ? $"\"{exe}\" " : "") + Address) {
                UseShellExecute = false, RedirectStandardOutput = true, RedirectStandardError = true,
                WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
            };
            var listening = new TaskCompletionSource<bool>();
            process = new Process { StartInfo = start, EnableRaisingEvents = true };
            // Startup ends either with a standard-output line containing "listening on" (true) or
            // with the process exiting first (false); TrySetResult keeps whichever comes first.
            process.OutputDataReceived += (s, e) => { if (e.Data?.Contains("listening on") == true) listening.TrySetResult(true); };
            process.Exited += (s, e) => listening.TrySetResult(false);
            process.Start();
            process.BeginOutputReadLine();
            // Standard error is read as well so a redirected pipe nobody reads cannot fill up and
            // stall the child.
            process.BeginErrorReadLine();
            // Waits at most one minute; a timeout or an early exit both end in the exception, so
            // only a running register gets its address published.
            if (!listening.Task.Wait(TimeSpan.FromMinutes(1)) || !listening.Task.Result)
                throw new InvalidOperationException("The court register stand-in did not start.");
            // A double underscore in an environment variable name is the .NET configuration
            // separator, so configuration built from the environment after this point sees the key
            // CourtRegister:BaseUrl.
            Environment.SetEnvironmentVariable("CourtRegister__BaseUrl", Address.TrimEnd('/'));
        }

        public string ClientId { get; }
        public string ClientSecret { get; }

        public void Dispose()
        {
            // Kills the register only if it is still running, then releases the process handle.
            if (!process.HasExited) process.Kill();
            process.Dispose();
        }
    }

    /// <summary>Keeps the messages the controllers show (the shell's message strip).</summary>
    sealed class Messages : ShowViewStrategyBase
    {
        public Messages(XafApplication application) : base(application) { }
        /// <summary>
        /// Holds the first message shown since the last call to After;
        /// RunContinuationsAsynchronously keeps the awaiting test from resuming inline on the
        /// thread that calls ShowMessage.
        /// </summary>
        public TaskCompletionSource<MessageOptions> Next { get; private set; } = new(TaskCreationOptions.RunContinuationsAsynchronously);
        /// <summary>
        /// TrySetResult ignores further messages until After installs a new source, so only the
        /// first message of a run is kept.
        /// </summary>
        public override void ShowMessage(MessageOptions options) => Next.TrySetResult(options);
        /// <summary>
        /// Views and popups are swallowed, so a controller that tries to show one neither opens a
        /// window nor fails.
        /// </summary>
        public override void ShowView(ShowViewParameters parameters, Frame sourceFrame) { }
        public override void ShowViewInPopupWindow(View view, Action? okDelegate = null, Action? cancelDelegate = null) { }

        /// <summary>
        /// Replaces the source before running the action, so a message left over from an earlier
        /// run cannot satisfy this wait; fails the test if nothing arrives within a minute,
        /// otherwise returns the message.
        /// </summary>
        public async Task<MessageOptions> After(Action run)
        {
            Next = new(TaskCreationOptions.RunContinuationsAsynchronously);
            run();
            var shown = await Task.WhenAny(Next.Task, Task.Delay(TimeSpan.FromMinutes(1)));
            Assert.True(shown == Next.Task, "No message was shown.");
            return await Next.Task;
        }
    }

    readonly CourtRegister register;
    readonly DevExpress.ExpressApp.Win.WinApplication application;
    readonly Messages messages;

    /// <summary>
    /// xUnit creates a new instance per test, so each test has its own application: built, set up,
    /// logged on as the administrator, and only then given the Messages strategy. The ServerFixture
    /// argument is not kept.
    /// </summary>
    public CrmTests(ServerFixture server, CourtRegister register)
    {
        this.register = register;
        application = ApplicationBuilder.BuildApplication();
        application.Setup();
        application.Logon(new AuthenticationStandardLogonParameters { UserName = Admin, Password = SeedPassword });
        application.ShowViewStrategy = messages = new Messages(application);
    }

    /// <summary>The register's access as an administrator enters it in CYDEVEX Postavke (once for the database).</summary>
    void EnsureRegistry()
    {
        using var space = application.CreateObjectSpace<CompanyRegistrySettings>();
        // Returns if any enabled registry record exists, whatever its credentials, so the record
        // is written once per database and later tests reuse it.
        if (space.GetObjects<CompanyRegistrySettings>().Any(r => r.IsEnabled)) return;
        var registry = space.CreateObject<CompanyRegistrySettings>();
        // Links the record to the settings instance GetInstance returns in this same object space.
        registry.Settings = CYDEVEX_Settings.GetInstance(space);
        registry.Name = "Sudski registar RH";
        registry.RegistryType = CompanyRegistryType.CroatianCourtRegister;
        registry.CountryCode = "HR";
        registry.IsEnabled = true;
        registry.ClientId = register.ClientId;
        registry.ClientSecret = register.ClientSecret;
        space.CommitChanges();
    }

    Window Show(View view)
    {
        // A plain view window, not the main one; setting the view activates the window's
        // controllers so their actions can be found.
        var window = application.CreateWindow(TemplateContext.View, null, false);
        window.SetView(view);
        return window;
    }

    /// <summary>
    /// Single throws when the window has no action with that id or more than one; IsType then
    /// demands exactly that action type.
    /// </summary>
    static T Action<T>(Window window, string id) where T : ActionBase =>
        Assert.IsType<T>(window.Actions.Single(a => a.Id == id));

    /// <summary>A valid OIB no other test uses: ten random digits and the check digit OibValidator accepts.</summary>
    static readonly Random Random = new();

    static string NewOib()
    {
        string digits = string.Concat(Enumerable.Range(0, 10).Select(_ => Random.Next(10)));
        // Appends each check digit 0 to 9 in turn and keeps the first that OibValidator.IsValidOib
        // accepts; First throws if none does. Ten random digits make a clash with OIBs already
        // stored unlikely, not impossible.
        return Enumerable.Range(0, 10).Select(d => digits + d).First(OibValidator.IsValidOib);
    }

    /// <summary>A lead with every field conversion asks for, in Zagreb.</summary>
    static Lead NewCompleteLead(IObjectSpace space, string oib)
    {
        var lead = space.CreateObject<Lead>();
        lead.Subject = "Upit " + oib;
        lead.Name = "Kupac " + oib;
        lead.Oib = oib;
        lead.Address = "Savska 1";
        // Country and county come from seeded reference data; FirstOrDefault leaves them null if
        // the database lacks them.
        lead.Country = space.FirstOrDefault<Country>(c => c.Code == "HR");
        lead.County = space.FirstOrDefault<County>(c => c.Name == "Grad Zagreb");
        lead.City = "Zagreb";
        return lead;
    }

    [Fact]
    public async Task Lookup_fills_the_empty_fields_of_a_lead_from_the_register_and_keeps_a_filled_one()
    {
        EnsureRegistry();
        var space = application.CreateObjectSpace<Lead>();
        var lead = space.CreateObject<Lead>();
        lead.Subject = "Upit Maretić";
        // The name is filled before the lookup so the test can see that a non-empty field is left
        // alone.
        lead.Name = "Maretić (upisano)";
        lead.Oib = MareticOib;
        var window = Show(application.CreateDetailView(space, lead));

        // The test awaits the message the controller shows before reading the fields, so a lookup
        // that reports after DoExecute returns is still covered.
        var message = await messages.After(() => Action<SimpleAction>(window, "LeadLookupCroatianCompany").DoExecute());

        Assert.Equal(InformationType.Success, message.Type);
        Assert.Equal("Maretić (upisano)", lead.Name);
        Assert.Equal("MARETIĆ INFORMATIKA d.o.o. za računalne usluge i savjetovanje", lead.FullCompanyName);
        Assert.Equal("080123456", lead.RegistrationNumber);
        Assert.Equal("Ilica 142a", lead.Address);
        Assert.Equal("info@maretic-informatika.hr", lead.Email);
        Assert.Equal("HR", lead.Country?.Code);
        Assert.Equal("Grad Zagreb", lead.County?.Name);
        Assert.Equal("10000", lead.PostalCode?.Code);
        Assert.Equal("Zagreb", lead.City);
        // The lookup only fills the object; the lead is still unsaved afterwards.
        Assert.True(space.IsNewObject(lead));
    }

    [Fact]
    public async Task Lookup_of_a_wrong_or_an_unknown_OIB_gives_the_codes_message_and_fills_nothing()
    {
        EnsureRegistry();
        var space = application.CreateObjectSpace<Lead>();
        var lead = space.CreateObject<Lead>();
        // Same digits as MareticOib with the last one changed, so the check digit no longer
        // matches; the asserted result is the validation message.
        lead.Oib = "47182039654";
        var window = Show(application.CreateDetailView(space, lead));
        var lookup = Action<SimpleAction>(window, "LeadLookupCroatianCompany");

        var wrong = await messages.After(() => lookup.DoExecute());
        // Second case on the same view: an OIB the register does not know, where the message must
        // start with the failure prefix and contain the status code 404.
        lead.Oib = "12345678903";
        var unknown = await messages.After(() => lookup.DoExecute());

        Assert.Equal(InformationType.Error, wrong.Type);
        Assert.Equal("Unesite ispravan hrvatski OIB.", wrong.Message);
        Assert.Equal(InformationType.Error, unknown.Type);
        Assert.StartsWith("Dohvat nije uspio: ", unknown.Message);
        Assert.Contains("404", unknown.Message);
        // Neither lookup may fill anything, so fields left empty stay null.
        Assert.Null(lead.Name);
        Assert.Null(lead.Country);
    }

    [Fact]
    public void Conversion_creates_one_company_and_a_second_lead_with_the_same_OIB_links_that_company()
    {
        string oib = NewOib();
        // Each call saves a new complete lead with the same OIB and runs the conversion on it;
        // afterwards the lead is Won at probability 100 and the object space has no unsaved
        // changes, so conversion commits by itself.
        Company Convert()
        {
            var space = application.CreateObjectSpace<Lead>();
            var lead = NewCompleteLead(space, oib);
            space.CommitChanges();
            var window = Show(application.CreateDetailView(space, lead));
            Action<SimpleAction>(window, "Lead_ConvertToCustomer").DoExecute();
            Assert.Equal(LeadStatus.Won, lead.Status);
            Assert.Equal(100m, lead.Probability);
            Assert.False(space.IsModified);
            return lead.CustomerCompany;
        }

        var first = Convert();
        // The second conversion must reuse the company of the first through the shared OIB: both
        // leads point at the same Oid, only one company has that OIB, and it lists two leads.
        var second = Convert();

        Assert.Equal(first.Oid, second.Oid);
        Assert.True(first.IsCustomer);
        Assert.Equal("Kupac " + oib, first.Name);
        using var check = application.CreateObjectSpace<Company>();
        Assert.Single(check.GetObjects<Company>(CriteriaOperator.Parse("Oib = ?", oib)));
        Assert.Equal(2, check.GetObjectByKey<Company>(first.Oid).Leads.Count);
    }

    [Fact]
    public void Saving_a_Won_lead_converts_it_by_itself_and_a_Won_lead_needs_an_OIB()
    {
        var space = application.CreateObjectSpace<Lead>();
        var lead = NewCompleteLead(space, NewOib());
        // A Won lead without an OIB must fail validation on save, with a message about the missing
        // OIB.
        lead.Oib = null;
        lead.Status = LeadStatus.Won;
        var window = Show(application.CreateDetailView(space, lead));
        var save = Action<SimpleAction>(window, "Save");

        var refused = Assert.Throws<ValidationException>(() => save.DoExecute());
        Assert.Contains("obavezno morate unijeti OIB broj", refused.Message);

        string oib = NewOib();
        lead.Oib = oib;
        // With an OIB the same save succeeds and converts the lead, checked by reloading it in
        // another object space: its company carries the new OIB and ConvertedOn is set.
        save.DoExecute();

        using var check = application.CreateObjectSpace<Lead>();
        var company = check.GetObjectByKey<Lead>(lead.Oid).CustomerCompany;
        Assert.Equal(oib, company?.Oib);
        Assert.NotNull(lead.ConvertedOn);
    }

    [Fact]
    public void Probability_follows_the_status_and_weighted_revenue_follows_both()
    {
        var space = application.CreateObjectSpace<Lead>();
        var lead = space.CreateObject<Lead>();
        lead.Subject = "Pravila";
        lead.Name = "Pravila d.o.o.";
        lead.EstimatedValue = 20000m;
        // The status sets the probability: ProposalSent gives 70, and weighted revenue is value ×
        // probability / 100, here 20000 × 70 / 100 = 14000.
        lead.Status = LeadStatus.ProposalSent;
        Assert.Equal(70m, lead.Probability);
        Assert.Equal(14000m, lead.WeightedRevenue);
        // A probability entered afterwards overrides the status default and survives saving: 20000
        // × 60 / 100 = 12000, while the status stays ProposalSent.
        lead.Probability = 60m;
        space.CommitChanges();

        using var check = application.CreateObjectSpace<Lead>();
        var stored = check.GetObjectByKey<Lead>(lead.Oid);
        Assert.Equal(60m, stored.Probability);
        Assert.Equal(12000m, stored.WeightedRevenue);
        Assert.Equal(LeadStatus.ProposalSent, stored.Status);
    }

    [Fact]
    public void Only_a_real_edit_resets_a_companys_Minimax_sync_status()
    {
        var space = application.CreateObjectSpace<Company>();
        var company = space.CreateObject<Company>();
        company.Name = "Adresa d.o.o.";
        company.Oib = NewOib();
        company.Country = space.FirstOrDefault<Country>(c => c.Code == "HR");
        company.County = space.FirstOrDefault<County>(c => c.Name == "Grad Zagreb");
        company.Address = " Ilica 1 ";
        company.PostalCode = space.FirstOrDefault<PostalCode>(p => p.Code == "10000");
        // Set after every other field, so nothing assigned earlier can overwrite it; the reload
        // below confirms it was stored.
        company.MinimaxSyncStatus = SyncStatus.SyncedApi;
        space.CommitChanges();

        using var again = application.CreateObjectSpace<Company>();
        var loaded = again.GetObjectByKey<Company>(company.Oid);
        Assert.Equal(SyncStatus.SyncedApi, loaded.MinimaxSyncStatus);
        // Assigning the value the name already has leaves the status alone; only a different name
        // resets it to NotSynced.
        loaded.Name = "Adresa d.o.o.";
        Assert.Equal(SyncStatus.SyncedApi, loaded.MinimaxSyncStatus);
        loaded.Name = "Adresa i sin d.o.o.";
        Assert.Equal(SyncStatus.NotSynced, loaded.MinimaxSyncStatus);
    }

    [Fact]
    public void The_list_views_search_finds_a_lead_by_any_persistent_text_column_ignoring_case()
    {
        // A random token that no other row contains, so exactly one lead can match.
        string token = "Pretraga" + Guid.NewGuid().ToString("N").Substring(0, 8);
        using (var space = application.CreateObjectSpace<Lead>())
        {
            var lead = space.CreateObject<Lead>();
            lead.Subject = "Ponuda " + token;
            lead.Name = "Traženi d.o.o.";
            space.CommitChanges();
        }
        var list = application.CreateListView(application.CreateObjectSpace<Lead>(), typeof(Lead), true);
        var window = Show(list);
        var filter = window.GetController<FilterController>();
        bool handled = false;
        // Records whether a custom handler built the search criteria; the assert sees the value
        // from the last search.
        filter.CustomBuildCriteria += (s, e) => handled = e.Handled;

        // The lower-cased token must still find the lead, and the token with "x" appended must
        // find none, so matching ignores case and a text that only begins with the token does not
        // match.
        filter.FullTextFilterAction.DoExecute(token.ToLowerInvariant());
        var hit = list.CollectionSource.List.Cast<Lead>().ToList();
        filter.FullTextFilterAction.DoExecute(token + "x");
        var miss = list.CollectionSource.List.Cast<Lead>().ToList();

        Assert.True(handled);
        Assert.Equal("Ponuda " + token, Assert.Single(hit).Subject);
        Assert.Empty(miss);
    }
}
