/*
 * Update script that loads Croatian postal codes and counties from an XML resource embedded in the
 * assembly. It makes sure a country with code HR exists. It indexes that country's existing
 * counties by name and its postal codes by a code_city_place key. It then walks every mjesto
 * element and creates only the counties and postal codes not yet indexed. Each new object is
 * committed at once and added to its index, so reruns and repeated XML rows add nothing twice, and
 * the outcome is reported as text rather than an exception.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using DevExpress.ExpressApp;
using LlamachantFramework.UpdateScripts.Interfaces;
using cydevex.Module.BusinessObjects.CRM;

namespace cydevex.Module.DatabaseUpdate.SeedData.CRM;

public class Seed0011_PostalCodes_XML_Seed : IUpdateScript
{
    public string UpdateID => "e6b5c4d3-a2f1-47a8-b9c0-d1e2f3a4b5c9";
    public string Description => "Seed HR Postal Codes and Counties from embedded XML (Individual Commit).";
    public DateTime CreatedDate => new DateTime(2026, 5, 14);
    public IUpdateScriptType ScriptType => IUpdateScriptType.Agnostic;

    public string Run(IObjectSpace space, Version databaseVersion)
    {
        try
        {
            Country? croatia = space.FirstOrDefault<Country>(c => c.Code == "HR");

            if (croatia == null)
            {
                croatia = space.CreateObject<Country>();
                croatia.Code = "HR";
                croatia.Name = "Hrvatska";
                space.CommitChanges();
            }

            string resourcePath = "cydevex.Module.Assets.mjestaRh.xml";

            using (Stream? stream = typeof(Seed0011_PostalCodes_XML_Seed).Assembly.GetManifestResourceStream(resourcePath))
            {
                // A missing resource ends the run with an error text instead of throwing.
                if (stream == null)
                    return $"Greška: Nije pronađen XML resurs na putanji '{resourcePath}'.";

                XDocument xmlDoc = XDocument.Load(stream);
                var mjestaElements = xmlDoc.Descendants("mjesto").ToList();

                if (!mjestaElements.Any())
                    return "Upozorenje: XML datoteka je uspješno učitana, ali ne sadrži <mjesto> elemente.";

                // ToDictionary throws if two existing counties share a name, which ends the run
                // through the catch below.
                var existingCounties = space.GetObjects<County>()
                    .Where(c => c.Country != null && c.Country.Oid == croatia.Oid)
                    .ToDictionary(c => c.Name, c => c);

                var existingPostalCodes = space.GetObjects<PostalCode>()
                    .Where(p => p.Country != null && p.Country.Oid == croatia.Oid)
                    .Select(p => $"{p.Code}_{p.City}_{p.Place}")
                    .ToHashSet();

                int totalAdded = 0;

                foreach (var node in mjestaElements)
                {
                    // The null-conditional operators turn a missing child element into null rather
                    // than an exception, so naselje and zupanija may be absent.
                    string? pbr = node.Element("brojPu")?.Value?.Trim();
                    string? city = node.Element("nazivPu")?.Value?.Trim();
                    string? place = node.Element("naselje")?.Value?.Trim();
                    string? countyName = node.Element("zupanija")?.Value?.Trim();

                    // Only the postal number and the postal office name are required; a row
                    // without either is skipped.
                    if (string.IsNullOrEmpty(pbr) || string.IsNullOrEmpty(city)) continue;

                    County? county = null;
                    if (!string.IsNullOrEmpty(countyName))
                    {
                        // Counties are found or created before the duplicate check, so a row whose
                        // postal code already exists can still add its county.
                        if (!existingCounties.TryGetValue(countyName, out county))
                        {
                            county = space.CreateObject<County>();
                            county.Name = countyName;
                            county.Country = croatia;
                            space.CommitChanges();
                            existingCounties[countyName] = county;
                        }
                    }

                    // Example: brojPu 10000, nazivPu Zagreb and no naselje give the key
                    // 10000_Zagreb_, because a null place interpolates as an empty string.
                    string uniqueKey = $"{pbr}_{city}_{place}";
                    if (existingPostalCodes.Contains(uniqueKey)) continue;

                    PostalCode code = space.CreateObject<PostalCode>();
                    code.Code = pbr;
                    code.City = city;
                    code.Place = place;
                    code.County = county;
                    code.Country = croatia;
                    
                    space.CommitChanges();
                    // Adding the key after the commit stops a later identical XML row from
                    // creating a second record.
                    existingPostalCodes.Add(uniqueKey);
                    totalAdded++;
                }

                return $"Success: Dodano {totalAdded} novih zapisa iz XML-a (Pojedinačni Commit).";
            }
        }
        catch (Exception ex)
        {
            return $"Error: Došlo je do greške prilikom obrade XML-a - {ex.Message}";
        }
    }
}
