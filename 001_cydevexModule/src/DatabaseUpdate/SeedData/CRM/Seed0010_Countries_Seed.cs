/*
 * Update script that inserts a fixed set of nine countries by two-letter code and reports how many
 * were added. Codes already present are skipped, so the script can run again without creating
 * duplicates.
 */
using System;
using DevExpress.ExpressApp;
using System.Linq;
using cydevex.Module.BusinessObjects.CRM;
using LlamachantFramework.UpdateScripts.Interfaces;

namespace cydevex.Module.DatabaseUpdate.SeedData.CRM;

public class Seed0010_Countries_Seed : IUpdateScript
{
    public string UpdateID => "a1b2c3d4-e5f6-47a8-b9c0-d1e2f3a4b5c8";
    public string Description => "Seed initial list of countries (HR, DE, and neighbors).";
    public DateTime CreatedDate => new DateTime(2026, 5, 14);
    public IUpdateScriptType ScriptType => IUpdateScriptType.Agnostic;

    public string Run(IObjectSpace space, Version databaseVersion)
    {
        try
        {
            var countriesToSeed = new[]
            {
                ("HR", "Hrvatska"),
                ("DE", "Njemačka"),
                ("SI", "Slovenija"),
                ("BA", "Bosna i Hercegovina"),
                ("RS", "Srbija"),
                ("HU", "Mađarska"),
                ("AT", "Austrija"),
                ("IT", "Italija"),
                ("ME", "Crna Gora")
            };

            int added = 0;
            foreach (var countryInfo in countriesToSeed)
            {
                // Check if country exists via ObjectSpace
                var existing = space.FirstOrDefault<Country>(c => c.Code == countryInfo.Item1);
                // A match on Code alone skips the entry, so an existing country keeps its stored
                // name even if it differs from the one listed here.
                if (existing != null) continue;

                // Country doesn't exist → insert
                var country = space.CreateObject<Country>();
                country.Code = countryInfo.Item1;
                country.Name = countryInfo.Item2;
                // Committing per country means countries added before an exception stay saved,
                // even though the catch then returns an error text.
                space.CommitChanges();
                added++;
            }

            return $"Success: Added {added} new countries.";
        }
        catch (Exception ex)
        {
            // Errors come back as the result text rather than being thrown to the caller.
            return $"Error: {ex.Message}";
        }
    }
}
