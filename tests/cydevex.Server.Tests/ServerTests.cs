using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Net.Http.Json;
using Npgsql;

namespace cydevex.Server.Tests;

/// <summary>The middle-tier stand-in's start on an empty database (job P2) and its logon and key answers.</summary>
public class ServerTests : IClassFixture<ServerFixture>
{
    // An administrator and another employee from Seed9999's list, with the seed's default password.
    const string Administrator = "ime44.prezime44@firma.example";
    const string Employee = "ime01.prezime01@firma.example";
    const string SeedPassword = "DEFAULT_PASSWORD_PLACEHOLDER";

    readonly ServerFixture server;

    public ServerTests(ServerFixture server) => this.server = server;

    [Fact]
    public void StartCreatesTheSchemaAndRunsTheUpdatersAndScripts()
    {
        Assert.Equal(["Administrators", "HR", "Skladištar", "Voditelj", "Zaposlenik"],
            Column<string>("SELECT \"Name\" FROM \"PermissionPolicyRole\"").OrderBy(n => n, StringComparer.Ordinal));
        Assert.Equal(["Zaposlenik"], Column<string>(
            "SELECT r.\"Name\" FROM \"System_CYDEVEX_Settings\" s JOIN \"PermissionPolicyRole\" r ON r.\"Oid\" = s.\"DefaultRole\""));
        Assert.Contains("Hrvatska", Column<string>("SELECT \"Name\" FROM \"CRM_Country\""));
        Assert.Contains("10000", Column<string>("SELECT \"Code\" FROM \"CRM_PostalCode\""));
        Assert.Equal([2026, 2027, 2028], Column<int>("SELECT DISTINCT CAST(EXTRACT(YEAR FROM \"Date\") AS int) FROM \"HR_Holidays\" ORDER BY 1"));
        Assert.NotEmpty(Column<string>("SELECT \"Name\" FROM \"HR_Department\""));
        Assert.NotEmpty(Column<string>("SELECT \"TitleName\" FROM \"HR_JobTitle\""));
        Assert.Equal(46, Column<string>("SELECT \"UserName\" FROM \"PermissionPolicyUser\" WHERE \"EmployeeId\" IS NOT NULL").Distinct().Count());
        Assert.Equal(["character varying:50"], Column<string>(
            "SELECT data_type || ':' || character_maximum_length FROM information_schema.columns WHERE table_name = 'CRM_Company' AND column_name = 'Oib'"));
    }

    [Fact]
    public async Task LogonGivesATokenForTheKeyAndRefusalsCarryTheReason()
    {
        using var client = new HttpClient { BaseAddress = server.BaseAddress };

        var wrong = await client.PostAsJsonAsync("api/Authentication/Authenticate", new { UserName = Administrator, Password = "kriva" });
        Assert.Equal(HttpStatusCode.Unauthorized, wrong.StatusCode);
        Assert.Equal("Korisničko ime ili lozinka nisu ispravni.", await wrong.Content.ReadFromJsonAsync<string>());
        Assert.Equal(HttpStatusCode.Unauthorized, (await client.GetAsync("api/EncryptionKey")).StatusCode);

        Execute($"UPDATE \"PermissionPolicyUser\" SET \"IsActive\" = false WHERE \"UserName\" = '{Employee}'");
        var inactive = await client.PostAsJsonAsync("api/Authentication/Authenticate", new { UserName = Employee, Password = SeedPassword });
        Assert.Equal(HttpStatusCode.Unauthorized, inactive.StatusCode);
        Assert.Equal("Korisnički račun nije aktivan.", await inactive.Content.ReadFromJsonAsync<string>());

        var accepted = await client.PostAsJsonAsync("api/Authentication/Authenticate", new { UserName = Administrator, Password = SeedPassword });
        accepted.EnsureSuccessStatusCode();
        client.DefaultRequestHeaders.Authorization = new AuthenticationHeaderValue("bearer", await accepted.Content.ReadFromJsonAsync<string>());
        Assert.Equal(server.Key, await client.GetFromJsonAsync<string>("api/EncryptionKey"));
    }

    List<T> Column<T>(string sql)
    {
        using var connection = server.Open();
        using var command = new NpgsqlCommand(sql, connection);
        using var reader = command.ExecuteReader();
        var values = new List<T>();
        while (reader.Read()) values.Add(reader.GetFieldValue<T>(0));
        return values;
    }

    void Execute(string sql)
    {
        using var connection = server.Open();
        using var command = new NpgsqlCommand(sql, connection);
        command.ExecuteNonQuery();
    }
}
