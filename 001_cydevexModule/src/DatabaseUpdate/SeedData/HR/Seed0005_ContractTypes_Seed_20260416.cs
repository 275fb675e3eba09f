/*
 * Seeds six ContractType names, adding each one only when no ContractType matches it after
 * lowercasing and trimming. Every creation is committed on its own, and an exception returns its
 * message instead of "Success".
 */
using LlamachantFramework.UpdateScripts.Interfaces;
using DevExpress.ExpressApp;
using System;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR {
    public class Seed0005_ContractTypes_Seed_20260416 : IUpdateScript {
        public string UpdateID => "b7a2d4f1-8e9c-43b5-92a1-6d8f5e7c3b1a";
        public string Description => "Seed data for Contract Types";
        public DateTime CreatedDate => new DateTime(2026, 4, 16);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                string[] contractTypes = {
                    "Agencija",
                    "Određeno",
                    "Neodređeno",
                    "Studentski ugovor",
                    "Ugovor o praksi",
                    "Ugovor o radu - vanjski suradnik"
                };

                foreach (var typeName in contractTypes) {
                    // Only letter case and outer whitespace are ignored. A stored name that
                    // differs in inner spacing or in a diacritic, such as "Odredeno" for
                    // "Određeno", does not match, so the seeded name is added as well.
                    var existing = space.FirstOrDefault<ContractType>(c => c.Name.ToLower().Trim() == typeName.ToLower().Trim());
                    if (existing == null) {
                        var contractType = space.CreateObject<ContractType>();
                        contractType.Name = typeName;
                        space.CommitChanges();
                    }
                }
                return "Success";
            }
            catch (Exception ex) {
                return ex.Message;
            }
        }
    }
}
