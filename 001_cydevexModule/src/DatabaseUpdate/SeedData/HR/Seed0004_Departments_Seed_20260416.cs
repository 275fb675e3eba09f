/*
 * Seeds twelve Department names with a look-up-then-create loop. A Department with only Name set
 * is added when no existing one matches the name after lowercasing and trimming. Each insert is
 * committed immediately, so a failure partway leaves earlier departments saved, and the exception
 * message becomes the return value.
 */
using LlamachantFramework.UpdateScripts.Interfaces;
using DevExpress.ExpressApp;
using System;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR {
    public class Seed0004_Departments_Seed_20260416 : IUpdateScript {
        public string UpdateID => "6d7eb7fa-c283-489a-904b-13673899dda7";
        public string Description => "Seed data for Departments";
        public DateTime CreatedDate => new DateTime(2026, 4, 16);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                string[] departments = {
                    "Uprava",
                    "Odjel telekomunikacija",
                    "Odjel obnovljivih izvora energije",
                    "Posebni projekti",
                    "Financije",
                    "Prodaja i marketing",
                    "Nabava i skladište",
                    "Ljudski resursi i vozni park",
                    "Uredsko poslovanje",
                    "Zaštita na radu",
                    "IT administracija",
                    "Odjel proizvodnje elektro ormara"
                };

                foreach (var departmentName in departments) {
                    // Matching is by name alone. If a seeded department is renamed in the database
                    // and this script runs again, the original name is created as a new Department
                    // beside the renamed one.
                    var existing = space.FirstOrDefault<Department>(d => d.Name.ToLower().Trim() == departmentName.ToLower().Trim());
                    if (existing == null) {
                        var department = space.CreateObject<Department>();
                        department.Name = departmentName;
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
