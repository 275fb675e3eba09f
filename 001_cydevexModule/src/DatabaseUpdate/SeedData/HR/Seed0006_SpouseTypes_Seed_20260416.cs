/*
 * Seeds four SpouseType names, creating each one only when no SpouseType with the same lowercased,
 * trimmed name exists, and committing each new one at once. An exception stops the loop and its
 * message is returned in place of "Success".
 */
using LlamachantFramework.UpdateScripts.Interfaces;
using DevExpress.ExpressApp;
using System;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR {
    public class Seed0006_SpouseTypes_Seed_20260416 : IUpdateScript {
        public string UpdateID => "a3f5b9c7-2d8e-41a6-98b4-5e7c1f2a3d1b";
        public string Description => "Seed data for Spouse Types";
        public DateTime CreatedDate => new DateTime(2026, 4, 16);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                // Each slash form is stored literally as a single name. So "Suprug/a" is one
                // record, and a "suprug/a" already in the database counts as a duplicate.
                string[] spouseTypes = {
                    "Suprug/a",
                    "Partner/ica",
                    "Nevjenčan/a Suprug/a",
                    "Ostalo"
                };

                foreach (var typeName in spouseTypes) {
                    var existing = space.FirstOrDefault<SpouseType>(s => s.Name.ToLower().Trim() == typeName.ToLower().Trim());
                    if (existing == null) {
                        var spouseType = space.CreateObject<SpouseType>();
                        spouseType.Name = typeName;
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
