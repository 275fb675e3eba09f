/*
 * Runs the module's database update twice on an empty PostgreSQL schema, building the application
 * the way the server does at start, and counts the rows it seeds. Equal, non-zero counts after
 * both runs show the seeding can be repeated without adding duplicates. Later queries check the
 * script log (no failures, a fixed number of entries), the managers of two seeded employees, the
 * type of one column and the default role in the settings. The database collection stops it from
 * running alongside other tests that share the database.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Updating;
using DevExpress.ExpressApp.Xpo;

namespace cydevex.Module.Tests.Database;

[Collection(DatabaseCollection.Name)]
public class DatabaseUpdateTests
{
    /// <summary>
    /// Each query counts only live rows, because a non-null GCRecord marks a soft-deleted row. The
    /// fourth query joins XPObjectType so it counts only users stored as Employee. The order
    /// matches the label printed in the test, so index 4 is the roles.
    /// </summary>
    static readonly string[] Counted = [
        "SELECT count(*) FROM \"CRM_Country\" WHERE \"GCRecord\" IS NULL",
        "SELECT count(*) FROM \"HR_Holidays\" WHERE \"GCRecord\" IS NULL",
        "SELECT count(*) FROM \"HR_Department\" WHERE \"GCRecord\" IS NULL",
        "SELECT count(*) FROM \"PermissionPolicyUser\" u JOIN \"XPObjectType\" t ON t.\"OID\" = u.\"ObjectType\" WHERE t.\"TypeName\" = 'cydevex.Module.BusinessObjects.HR.Employee' AND u.\"GCRecord\" IS NULL",
        "SELECT count(*) FROM \"PermissionPolicyRole\" WHERE \"GCRecord\" IS NULL",
        "SELECT count(*) FROM \"PermissionPolicyTypePermissionObject\" WHERE \"GCRecord\" IS NULL",
    ];

    // As the server runs it at its start: the module's updater and update scripts over the schema made from the classes.
    static long[] UpdateAndCount(PortalDatabase db)
    {
        // A new application per call, with the module, an XPO provider on the test connection and
        // a non-persistent provider. UpdateDatabase then runs the updater and the update scripts
        // before the counts are read through separate sessions.
        using var application = new XafApplication();
        application.AddModule(new cydevexModule());
        application.ObjectSpaceProviders.Add(new XPObjectSpaceProvider(PortalDatabase.ConnectionString, null));
        application.ObjectSpaceProviders.Add(new NonPersistentObjectSpaceProvider(null));
        DatabaseUpdater.UpdateDatabase(application);
        return Counted.Select(sql => Convert.ToInt64(db.Scalar(sql))).ToArray();
    }

    [Fact]
    public void UpdateRunsOnAnEmptyDatabaseAndAgainWithoutDuplicates()
    {
        var db = new PortalDatabase();
        var first = UpdateAndCount(db);
        // The second run uses the same, already seeded database, so identical counts mean nothing
        // was inserted twice.
        var second = UpdateAndCount(db);

        Console.WriteLine("countries, holidays, departments, employees, roles, type permissions: " + string.Join(", ", first) + " / " + string.Join(", ", second));
        Assert.All(first, n => Assert.True(n > 0));
        Assert.Equal(first, second);
        // Index 4 is the role count from the query list, so the seed must create exactly five
        // roles.
        Assert.Equal(5, first[4]);
        // string_agg over no rows returns NULL, so a null result means every recorded script
        // result starts with Success.
        var failed = db.Scalar("SELECT string_agg(\"Description\" || ': ' || \"Result\", '; ') FROM \"UpdateScriptResult\" WHERE \"Result\" NOT LIKE 'Success%'");
        Assert.Null(failed);
        Assert.Equal(17L, db.Scalar("SELECT count(*) FROM \"UpdateScriptResult\""));
        // For the two named seeded employees, joins each one to its manager and lists the
        // managers' first names, ordered by the employee's first name.
        Assert.Equal("Ime08, Ime19", db.Scalar("SELECT string_agg(m.\"FirstName\", ', ' ORDER BY e.\"FirstName\") FROM \"PermissionPolicyUser\" e JOIN \"PermissionPolicyUser\" m ON m.\"Oid\" = e.\"Manager\" WHERE e.\"FirstName\" IN ('Ime05', 'Ime43')"));
        Assert.Equal("character varying:50", db.Scalar("SELECT data_type || ':' || character_maximum_length FROM information_schema.columns WHERE table_name = 'CRM_Company' AND column_name = 'Oib'"));
        Assert.Equal("Zaposlenik", db.Scalar("SELECT r.\"Name\" FROM \"System_CYDEVEX_Settings\" s JOIN \"PermissionPolicyRole\" r ON r.\"Oid\" = s.\"DefaultRole\""));
    }
}
