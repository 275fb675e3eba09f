/*
 * Checks that the application builder produces the portal's WinForms application with both
 * modules, the security-cache controller and middle-tier client security aimed at the test server,
 * and then exercises logon against that server. Every test builds its own application through
 * BuildAndSetup, and the ServerFixture collection supplies the server's address and key. One test
 * logs on with a seeded account, checks the current user, round-trips a value through CryptoHelper
 * and compares the client's key with the server's. Another checks that a wrong password raises
 * AuthenticationException carrying the server's text and leaves security unauthenticated.
 */
using cydevex.Module;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Helpers;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;

namespace cydevex.Win.Tests;

/// <summary>The program's application builder, and logon through the middle-tier stand-in as Program.cs wires it.</summary>
[Collection(nameof(ServerFixture))]
public class PortalClientTests
{
    /// <summary>
    /// The seeded account whose employee record the logon test expects to have the first name
    /// "Ime15".
    /// </summary>
    const string SeededUser = "ime15.prezime15@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

    readonly ServerFixture server;

    public PortalClientTests(ServerFixture server) => this.server = server;

    /// <summary>
    /// Setup runs before anything else, so the modules, security and object space provider exist
    /// before any assertion or Logon; each test gets a fresh application rather than a shared one.
    /// </summary>
    static DevExpress.ExpressApp.Win.WinApplication BuildAndSetup()
    {
        var application = ApplicationBuilder.BuildApplication();
        application.Setup();
        return application;
    }

    [Fact]
    public void BuildApplication_builds_the_portal_application_with_its_modules_and_middle_tier_security()
    {
        var application = BuildAndSetup();

        Assert.IsType<cydevexWindowsFormsApplication>(application);
        Assert.NotNull(application.Modules.FindModule<cydevexModule>());
        Assert.NotNull(application.Modules.FindModule<cydevexWinModule>());
        Assert.Contains(typeof(Controllers.Global.RefreshSecurityCacheController), application.ModulesManager.ControllerTypes);
        var security = Assert.IsType<MiddleTierClientSecurity>(application.Security);
        // The client security must target the fixture server's address, or logon would go
        // elsewhere.
        Assert.Equal(server.BaseAddress, security.BaseAddress);
        Assert.True(application.ObjectSpaceProvider.Handles(typeof(Employee)));
    }

    [Fact]
    public void Logon_with_a_seeded_user_succeeds_and_the_encryption_key_arrives_through_the_servers_client()
    {
        var application = BuildAndSetup();

        application.Logon(new AuthenticationStandardLogonParameters { UserName = SeededUser, Password = SeedPassword });

        Assert.Equal(SeededUser, SecuritySystem.CurrentUserName);
        Assert.Equal("Ime15", Assert.IsType<Employee>(SecuritySystem.CurrentUser).FirstName);
        // Encryption is checked only after logon, because the key it uses is the one the client
        // received and is compared to server.Key below.
        var encrypted = CryptoHelper.Encrypt("HR1234");
        Assert.StartsWith(CryptoHelper.CurrentPrefix, encrypted);
        Assert.Equal("HR1234", CryptoHelper.Decrypt(encrypted));
        Assert.Equal(server.Key, CryptoHelper.GetKeyForClient());
    }

    [Fact]
    public void A_wrong_password_is_refused_with_the_servers_reason()
    {
        var application = BuildAndSetup();

        var refused = Assert.Throws<AuthenticationException>(() =>
            application.Logon(new AuthenticationStandardLogonParameters { UserName = SeededUser, Password = "wrong" }));

        // The message is expected to be the server's own refusal text, passed through unchanged.
        Assert.Equal("Korisničko ime ili lozinka nisu ispravni.", refused.Message);
        Assert.False(application.Security.IsAuthenticated);
    }
}
