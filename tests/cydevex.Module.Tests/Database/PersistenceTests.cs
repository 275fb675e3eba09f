using cydevex.Module.BusinessObjects;
using cydevex.Module.BusinessObjects.CRM;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.BusinessObjects.Purchasing;
using cydevex.Module.Code.CRM;
using cydevex.Module.Code.Helpers;
using cydevex.Module.Code.Purchasing;
using cydevex.Module.DatabaseUpdate.SeedData.HR;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.Persistent.BaseImpl.PermissionPolicy;
using DevExpress.Persistent.Validation;

namespace cydevex.Module.Tests.Database;

[Collection(DatabaseCollection.Name)]
public class PersistenceTests
{
    static Company NewCompany(IObjectSpace space, string name, string oib)
    {
        var country = space.CreateObject<Country>();
        country.Name = "Hrvatska";
        country.Code = "HR";
        var county = space.CreateObject<County>();
        county.Name = "Grad Zagreb";
        county.Country = country;
        var company = space.CreateObject<Company>();
        company.Name = name;
        company.PartnerOrigin = PartnerOrigin.Domestic;
        company.Oib = oib;
        company.Address = "Ilica 1";
        company.City = "Zagreb";
        company.Country = country;
        company.County = county;
        return company;
    }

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
            var a = space.CreateObject<AbsenceBalance>();
            a.Year = 2026; a.CarriedOver = 5; a.UsedDays = 3; a.RequestedDays = 4;
            var b = space.CreateObject<AbsenceBalance>();
            b.Year = 2027; b.CarriedOver = 2; b.UsedDays = 5; b.RequestedDays = 1;
            space.CommitChanges();
            (first, second) = (a.Oid, b.Oid);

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
    public void SubmittedRequisitionsAreNumberedInTurnAndDraftsAreNot()
    {
        var db = new PortalDatabase();
        Guid requesterId;
        using (var space = db.SeedSpace())
        {
            var requester = space.CreateObject<ApplicationUser>();
            requester.UserName = requester.FullName = "nabava@firma.example";
            space.CommitChanges();
            requesterId = requester.Oid;
        }

        using var work = db.NewSpace();
        PurchaseRequisition Requisition(RequisitionStatus status)
        {
            var requisition = work.CreateObject<PurchaseRequisition>();
            requisition.RequestDate = DateTime.Today;
            requisition.Requester = work.GetObjectByKey<ApplicationUser>(requesterId);
            requisition.Status = status;
            return requisition;
        }
        var draft = Requisition(RequisitionStatus.Draft);
        var first = Requisition(RequisitionStatus.Submitted);
        work.CommitChanges();
        var second = Requisition(RequisitionStatus.Submitted);
        work.CommitChanges();

        int year = DateTime.Today.Year;
        Assert.Null(draft.DocumentNumber);
        Assert.Equal($"ZAHT-01/{year}", first.DocumentNumber);
        Assert.Equal($"ZAHT-02/{year}", second.DocumentNumber);
        Assert.Equal(3, Convert.ToInt32(db.Scalar("SELECT \"NextNumber\" FROM \"System_DocumentSequence\" WHERE \"Year\" = @p0", year)));
    }

    [Fact]
    public void CompanyContactsAreSeenFromBothEndsAfterReload()
    {
        var db = new PortalDatabase();
        Guid firstId, secondId;
        using (var space = db.NewSpace())
        {
            var company = NewCompany(space, "Prva d.o.o.", "47182039653");
            var ana = space.CreateObject<CompanyContact>();
            ana.FullName = "Ana";
            company.Contacts.Add(ana);
            var ivo = space.CreateObject<CompanyContact>();
            ivo.FullName = "Ivo";
            ivo.Company = company;
            var other = NewCompany(space, "Druga d.o.o.", "12345678903");
            Assert.Same(company, ana.Company);
            Assert.Equal(2, company.Contacts.Count);
            space.CommitChanges();
            (firstId, secondId) = (company.Oid, other.Oid);
        }

        using (var space = db.NewSpace())
        {
            var company = space.GetObjectByKey<Company>(firstId);
            Assert.Equal(["Ana", "Ivo"], company.Contacts.Select(c => c.FullName).OrderBy(n => n));
            Assert.All(company.Contacts, c => Assert.Same(company, c.Company));

            var other = space.GetObjectByKey<Company>(secondId);
            var ivo = company.Contacts.Single(c => c.FullName == "Ivo");
            ivo.Company = other;
            Assert.Equal(["Ana"], company.Contacts.Select(c => c.FullName));
            Assert.Same(ivo, Assert.Single(other.Contacts));
            space.CommitChanges();
        }

        using (var space = db.NewSpace())
        {
            Assert.Equal(["Ana"], space.GetObjectByKey<Company>(firstId).Contacts.Select(c => c.FullName));
            var ivo = Assert.Single(space.GetObjectByKey<Company>(secondId).Contacts);
            Assert.Equal(secondId, ivo.Company!.Oid);
        }
    }

    [Fact]
    public void AliasesStandForTheirExpressionsInQueries()
    {
        var db = new PortalDatabase();
        using (var space = db.SeedSpace())
        {
            var proposal = space.CreateObject<Lead>();
            proposal.Subject = "Ponuda"; proposal.Name = "Kupac"; proposal.EstimatedValue = 20000m; proposal.Status = LeadStatus.ProposalSent;
            var fresh = space.CreateObject<Lead>();
            fresh.Subject = "Upit"; fresh.Name = "Kupac"; fresh.EstimatedValue = 20000m; fresh.Status = LeadStatus.New;

            var boss = NewEmployee(space, "Boss");
            NewEmployee(space, "Worker").Manager = boss;
            NewEmployee(space, "Board").IsExecutiveBoard = true;
            var hr = space.CreateObject<PermissionPolicyRole>();
            hr.Name = "HR";
            NewEmployee(space, "Hr").Roles.Add(hr);
            space.CommitChanges();
        }

        using (var space = db.NewSpace())
        {
            var weighted = Assert.Single(space.GetObjects<Lead>(CriteriaOperator.Parse("WeightedRevenue > 10000")));
            Assert.Equal(14000m, weighted.WeightedRevenue);

            var managers = space.GetObjects<Employee>(CriteriaOperator.Parse("IsManager = True")).Select(e => e.LastName).OrderBy(n => n);
            Assert.Equal(["Board", "Boss"], managers);
            // The getter also counts roles; the alias the query uses does not.
            Assert.True(space.FindObject<Employee>(CriteriaOperator.Parse("LastName = 'Hr'")).IsManager);
        }
    }

    [Fact]
    public void CompanyOibRuleRefusesAWrongOibOnCommitAndAcceptsAValidOne()
    {
        var db = new PortalDatabase();
        db.Provider.UpdateSchema(typeof(Company));
        using var space = db.NewSpace();
        var company = NewCompany(space, "Primjer d.o.o.", "47182039654");

        var refused = Assert.Throws<ValidationException>(() => space.CommitChanges());
        Assert.Contains("Uneseni OIB za tuzemnog partnera nije ispravan", refused.Message);
        Assert.Equal(0L, db.Scalar("SELECT count(*) FROM \"CRM_Company\""));

        company.Oib = "47182039653";
        space.CommitChanges();
        Assert.Equal(1L, db.Scalar("SELECT count(*) FROM \"CRM_Company\""));
    }

    [Fact]
    public void EncryptedEmployeeFieldsAreStoredEncryptedAndReadBack()
    {
        var db = new PortalDatabase();
        Guid id;
        using (var space = db.SeedSpace())
        {
            var employee = NewEmployee(space, "Tajnic");
            employee.IdCardNumber = "112233445";
            employee.DateOfBirth = new DateTime(1990, 5, 17);
            space.CommitChanges();
            id = employee.Oid;
        }

        var storedCard = (string)db.Scalar("SELECT \"IdCardNumber\" FROM \"PermissionPolicyUser\" WHERE \"Oid\" = @p0", id);
        var storedBirth = (string)db.Scalar("SELECT \"DateOfBirth\" FROM \"PermissionPolicyUser\" WHERE \"Oid\" = @p0", id);
        Assert.StartsWith(CryptoHelper.CurrentPrefix, storedCard);
        Assert.StartsWith(CryptoHelper.CurrentPrefix, storedBirth);
        Assert.DoesNotContain("112233445", storedCard);

        using var reading = db.NewSpace();
        var loaded = reading.GetObjectByKey<Employee>(id);
        Assert.Equal("112233445", loaded.IdCardNumber);
        Assert.Equal(new DateTime(1990, 5, 17), loaded.DateOfBirth);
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
        using (var session = new DevExpress.Xpo.Session(db.DataLayer))
            session.ExecuteNonQuery("UPDATE \"PermissionPolicyUser\" SET \"IdCardNumber\" = @p0 WHERE \"Oid\" = @p1", TestEncryption.EncryptLegacy("998877665"), id);

        var columns = EncryptionKeyMigration.FindEncryptedColumns(db.DataLayer.Dictionary);
        Assert.Contains(columns, c => c.Table == "PermissionPolicyUser" && c.Column == "IdCardNumber");
        Assert.Equal(EncryptionKeyMigration.AutomaticOutcome.ReEncrypted, EncryptionKeyMigration.RunAutomatic(db.DataLayer.Connection, columns, null));

        var stored = (string)db.Scalar("SELECT \"IdCardNumber\" FROM \"PermissionPolicyUser\" WHERE \"Oid\" = @p0", id);
        Assert.True(CryptoHelper.IsCurrentFormat(stored));
        using (var space = db.NewSpace())
            Assert.Equal("998877665", space.GetObjectByKey<Employee>(id).IdCardNumber);
        Assert.Equal(EncryptionKeyMigration.AutomaticOutcome.NothingToDo, EncryptionKeyMigration.RunAutomatic(db.DataLayer.Connection, columns, null));
    }
}
