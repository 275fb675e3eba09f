using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using DevExpress.Xpo.DB;

namespace cydevex.Module.Tests.Database;

/// <summary>The PostgreSQL test database: CYDEVEX_DB, else the local cydevex_test database. Each test starts on an empty public schema.</summary>
public sealed class PortalDatabase
{
    public static readonly string ConnectionString = Environment.GetEnvironmentVariable("CYDEVEX_DB") is { Length: > 0 } fromEnvironment
        ? fromEnvironment
        : "Host=127.0.0.1;Port=5432;Database=cydevex_test;Username=cydevex;Password=cydevex";

    public PortalDatabase()
    {
        TestEncryption.Configure();
        DataLayer = XpoDefault.GetDataLayer(ConnectionString, AutoCreateOption.DatabaseAndSchema);
        using (var session = new Session(DataLayer))
            session.ExecuteNonQuery("DROP SCHEMA IF EXISTS public CASCADE; CREATE SCHEMA public;");
        Provider = new XPObjectSpaceProvider(DataLayer);
    }

    public IDataLayer DataLayer { get; }
    public XPObjectSpaceProvider Provider { get; }

    /// <summary>An object space as the program's views use it: CommitChanges checks the validation rules.</summary>
    public XPObjectSpace NewSpace() => (XPObjectSpace)Provider.CreateObjectSpace();

    /// <summary>An object space for setting up test data as the database update writes it (no validation).</summary>
    public XPObjectSpace SeedSpace() => (XPObjectSpace)Provider.CreateUpdatingObjectSpace(false);

    public object Scalar(string sql, params object[] parameters)
    {
        using var session = new Session(DataLayer);
        return session.ExecuteScalar(sql, parameters);
    }
}

/// <summary>Test runs share one database: they run one at a time.</summary>
[CollectionDefinition(Name, DisableParallelization = true)]
public sealed class DatabaseCollection
{
    public const string Name = "PostgreSQL";
}
