/*
 * Persistence tests against the PostgreSQL test database. One test runs the update script that
 * sets the carried-over counters on stored absence balances. The other stores a legacy-format
 * encrypted value and runs the automatic encryption key migration over it. Each test creates a new
 * PortalDatabase, which drops and recreates the public schema. Setup data is written through a
 * seed space without validation, and results are read back through a new object space or raw SQL.
 */
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.Helpers;
using cydevex.Module.DatabaseUpdate.SeedData.HR;
using DevExpress.ExpressApp;

namespace cydevex.Module.Tests.Database;

[Collection(DatabaseCollection.Name)]
public class PersistenceTests
{
    /// <summary>
    /// Builds an unsaved employee whose email comes from the lowercased last name. The caller
    /// commits it, so several objects can go in one transaction.
    /// </summary>
    static Employee NewEmployee(IObjectSpace space, string lastName)
    {
        var employee = space.CreateObject<Employee>();
        employee.FirstName = "Test";
        employee.LastName = lastName;
        employee.Email = lastName.ToLowerInvariant() + "@firma.example";
        return employee;
    }

    [Fact]
    public void CarriedOverCountersScriptUsesOldDaysFirstOnStoredBalances()
    {
        var db = new PortalDatabase();
        Guid first, second;
        using (var space = db.SeedSpace())
        {
            // Worked example for the old-days-first rule: 5 carried over, 3 used, 4 requested
            // gives 3 carried-over used, then min(5-3, 4) = 2 carried-over requested and 0 left.
            // For the second row, 2 carried over against 5 used gives 2 used, 0 requested and 0
            // left.
            var a = space.CreateObject<AbsenceBalance>();
            a.Year = 2026; a.CarriedOver = 5; a.UsedDays = 3; a.RequestedDays = 4;
            var b = space.CreateObject<AbsenceBalance>();
            b.Year = 2027; b.CarriedOver = 2; b.UsedDays = 5; b.RequestedDays = 1;
            space.CommitChanges();
            (first, second) = (a.Oid, b.Oid);

            // The script runs directly on the seed space and reports "Success". The values are
            // checked afterwards in a separate space, so they come from what the script stored.
            Assert.Equal("Success", new Seed10009_InitCarriedOverCounters_20261120().Run(space, null));
        }

        using (var space = db.NewSpace())
        {
            var a = space.GetObjectByKey<AbsenceBalance>(first);
            Assert.Equal((3, 2, 0), (a.CarriedOverUsed, a.CarriedOverRequested, a.CarriedOverRemaining));
            var b = space.GetObjectByKey<AbsenceBalance>(second);
            Assert.Equal((2, 0, 0), (b.CarriedOverUsed, b.CarriedOverRequested, b.CarriedOverRemaining));
        }
    }

    [Fact]
    public void KeyMigrationRewritesALegacyValueOnceInTheCurrentFormat()
    {
        var db = new PortalDatabase();
        // As the server does: every table exists before the migration reads the encrypted columns.
        db.Provider.UpdateSchema(typeof(cydevexModule).Assembly.GetTypes().Where(t => typeof(DevExpress.Xpo.PersistentBase).IsAssignableFrom(t)).ToArray());
        Guid id;
        using (var space = db.SeedSpace())
        {
            var employee = NewEmployee(space, "Stari");
            space.CommitChanges();
            id = employee.Oid;
        }
        // A raw SQL update skips the property's own encryption, so the column holds exactly the
        // ciphertext the legacy format produces.
        using (var session = new DevExpress.Xpo.Session(db.DataLayer))
            session.ExecuteNonQuery("UPDATE \"PermissionPolicyUser\" SET \"IdCardNumber\" = @p0 WHERE \"Oid\" = @p1", TestEncryption.EncryptLegacy("998877665"), id);

        // FindEncryptedColumns reads the XPO dictionary of the data layer and returns table and
        // column pairs. The test needs the employee ID card column among them.
        var columns = EncryptionKeyMigration.FindEncryptedColumns(db.DataLayer.Dictionary);
        Assert.Contains(columns, c => c.Table == "PermissionPolicyUser" && c.Column == "IdCardNumber");
        // The first automatic run finds the legacy value and reports ReEncrypted. The second run
        // at the end reports NothingToDo, so a value is rewritten only once.
        Assert.Equal(EncryptionKeyMigration.AutomaticOutcome.ReEncrypted, EncryptionKeyMigration.RunAutomatic(db.DataLayer.Connection, columns, null));

        // Reads the raw stored column to check its format, then loads the employee through an
        // object space to check that it still decrypts to the original number.
        var stored = (string)db.Scalar("SELECT \"IdCardNumber\" FROM \"PermissionPolicyUser\" WHERE \"Oid\" = @p0", id);
        Assert.True(CryptoHelper.IsCurrentFormat(stored));
        using (var space = db.NewSpace())
            Assert.Equal("998877665", space.GetObjectByKey<Employee>(id).IdCardNumber);
        Assert.Equal(EncryptionKeyMigration.AutomaticOutcome.NothingToDo, EncryptionKeyMigration.RunAutomatic(db.DataLayer.Connection, columns, null));
    }
}
