// Stands in for the portal's middle-tier server (not in the repository): the server's application over the portal's database, its update, the password check and the Microsoft logon.
using System.ComponentModel.Design;
using System.Data.Common;
using System.Security.Claims;
using cydevex.Module;
using cydevex.Module.BusinessObjects;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Services;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;
using DevExpress.ExpressApp.Updating;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;

namespace MiddleTierServer;

internal sealed class PortalDatabase
{
    private const string WrongCredentials = "Korisničko ime ili lozinka nisu ispravni.";
    private const string InvalidAzureToken = "Azure AD token nije valjan.";

    private readonly XafApplication application;
    private readonly UserManager userManager = new(() => null);
    private readonly IErrorLoggingService errorLoggingService = new ErrorLoggingService();
    private readonly ServiceContainer services = new();

    public PortalDatabase(string connectionString)
    {
        var builder = new DbConnectionStringBuilder { ConnectionString = connectionString };
        Name = builder.TryGetValue("Database", out object database) ? (string)database : "(default)";
        application = new XafApplication { ApplicationName = "cydevex" };
        application.AddModule(new cydevexModule());
        application.ObjectSpaceProviders.Add(new XPObjectSpaceProvider(XpoDefault.GetDataLayer(connectionString, AutoCreateOption.DatabaseAndSchema)));
        application.Setup();
        services.AddService(typeof(IObjectSpaceProvider), application.ObjectSpaceProvider);
    }

    public string Name { get; }

    /// <summary>
    /// Creates the database's schema or brings it up to date, runs the start-up key migration (values still in the
    /// previous format are re-encrypted with the current key), then the modules' updaters: the module's own (roles,
    /// default role, column widening) and the update scripts. The migration comes before the updaters because they
    /// read the settings, which a value in the previous format makes unreadable; when the migration leaves such values
    /// (legacy settings missing or wrong), the updaters wait for a start after it and false is returned.
    /// </summary>
    public bool Update()
    {
        var provider = (XPObjectSpaceProvider)application.ObjectSpaceProvider;
        provider.UpdateSchema();
        IDataLayer layer = provider.DataLayer;
        var outcome = EncryptionKeyMigration.RunAutomatic(layer.Connection, EncryptionKeyMigration.FindEncryptedColumns(layer.Dictionary), Console.WriteLine);
        Console.WriteLine($"Encryption key migration: {outcome}");
        if (outcome is EncryptionKeyMigration.AutomaticOutcome.SkippedLegacyKeyMissing or EncryptionKeyMigration.AutomaticOutcome.SkippedFailures)
        {
            return false;
        }

        DatabaseUpdater.UpdateDatabase(application);
        return true;
    }

    /// <summary>
    /// The user's id when the name and password fit an active user; else null and the reason.
    /// Nothing is written: the module keeps no lockout rule of its own.
    /// </summary>
    public Guid? Authenticate(string userName, string password, out string reason)
    {
        using IObjectSpace space = application.CreateObjectSpace(typeof(ApplicationUser));
        ApplicationUser user = string.IsNullOrEmpty(userName) ? null : userManager.FindUserByName<ApplicationUser>(space, userName);
        return Accept(user != null && user.ComparePassword(password ?? "") ? user : null, WrongCredentials, out reason);
    }

    /// <summary>
    /// The Microsoft logon: the module's CustomAuthenticationProvider finds the user linked to the Azure account of
    /// the principal (its object id). The user's id when that user is active; else null and the reason (the
    /// provider's message for an account linked to no user).
    /// </summary>
    public Guid? AuthenticateAzureAD(ClaimsPrincipal principal, out string reason)
    {
        using IObjectSpace space = application.CreateObjectSpace(typeof(ApplicationUser));
        var provider = new CustomAuthenticationProvider(new UserManager(() => principal), errorLoggingService, services);
        try
        {
            return Accept((provider.Authenticate(space) as UserResult<ApplicationUser>)?.User, InvalidAzureToken, out reason);
        }
        catch (UserFriendlyException ex)
        {
            reason = ex.Message;
            return null;
        }
    }

    private static Guid? Accept(ApplicationUser user, string refusal, out string reason)
    {
        if (user == null)
        {
            reason = refusal;
            return null;
        }

        if (!user.IsActive)
        {
            reason = "Korisnički račun nije aktivan.";
            return null;
        }

        reason = null;
        return user.Oid;
    }
}
