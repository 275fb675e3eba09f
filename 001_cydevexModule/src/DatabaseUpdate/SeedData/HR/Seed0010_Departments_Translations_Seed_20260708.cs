/*
 * Fills in English and German names for a fixed set of departments, keyed by their Croatian name.
 * A department matched by trimmed, lower-cased name only gets NameEn and NameDe where those are
 * empty or whitespace, so translations already present are kept. A department that is not found is
 * created with all three names. The thread culture and UI culture are switched to hr-HR for the
 * run and restored in finally on every path. Each department is committed separately, and an
 * exception ends the loop and returns its message.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.UpdateScripts.Interfaces;
using System;
using System.Threading;
using System.Globalization;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed0010_Departments_Translations_Seed_20260708 : IUpdateScript
    {
        public string UpdateID => "a3b89e7c-4159-4c92-9e8a-12f30b5c4d69";

        public string Description => "Seed English and German translations for existing Departments";

        public DateTime CreatedDate => new DateTime(2026, 07, 08);

        public IUpdateScriptType ScriptType => IUpdateScriptType.DataSeed;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            // Captured before the try so that the finally block always has the caller's values to
            // restore.
            var originalCulture = Thread.CurrentThread.CurrentCulture;
            var originalUICulture = Thread.CurrentThread.CurrentUICulture;

            try
            {
                // While hr-HR is current, any ToLower evaluated in memory follows Croatian casing
                // rules instead of the caller's culture.
                var hrCulture = new CultureInfo("hr-HR");
                Thread.CurrentThread.CurrentCulture = hrCulture;
                Thread.CurrentThread.CurrentUICulture = hrCulture;

                // 12 primarni odjeli s prijevodima (NameHr, NameEn, NameDe)
                var deptSeeds = new (string NameHr, string NameEn, string NameDe)[]
                {
                    ("Uprava", "Management", "Geschäftsführung"),
                    ("Financije", "Finance", "Finanzen"),
                    ("Odjel obnovljivih izvora energije", "Department of Renewable Energy", "Abteilung für erneuerbare Energiequellen"),
                    ("Odjel telekomunikacija", "Telecommunications Department", "Telekommunikationsabteilung"),
                    ("Posebni projekti", "Special Projects", "Sonderprojekte"),
                    ("Prodaja i marketing", "Sales and Marketing", "Vertrieb und Marketing"),
                    ("Nabava i skladište", "Procurement and Warehouse", "Beschaffung und Lagerung"),
                    ("Ljudski resursi i vozni park", "Human Resources and Fleet", "Personalwesen und Fuhrpark"),
                    ("Uredsko poslovanje", "Office Administration", "Bürobetrieb"),
                    ("Zaštita na radu", "Occupational Safety", "Arbeitssicherheit"),
                    ("IT administracija", "IT Administration", "IT-Verwaltung"),
                    ("Odjel proizvodnje elektro ormara", "Electrical Cabinet Production", "Abteilung für Schaltschrankefertigung")
                };

                foreach (var deptData in deptSeeds)
                {
                    // Example: a stored "Financije " lower-cases and trims to "financije", equal
                    // to the list entry, so only its missing translations are filled.
                    var existingDept = space.FirstOrDefault<Department>(d => d.Name.ToLower().Trim() == deptData.NameHr.ToLower().Trim());

                    if (existingDept != null)
                    {
                        // Popuni prijevode ako nedostaju (ne prepisuje ako već ima)
                        if (string.IsNullOrWhiteSpace(existingDept.NameEn))
                        {
                            existingDept.NameEn = deptData.NameEn;
                        }
                        if (string.IsNullOrWhiteSpace(existingDept.NameDe))
                        {
                            existingDept.NameDe = deptData.NameDe;
                        }
                        // This commit runs even when both translations were already present; in
                        // that case there is nothing new to save.
                        space.CommitChanges();
                    }
                    else
                    {
                        // Kreiraj novi odjel ako ne postoji
                        existingDept = space.CreateObject<Department>();
                        // Name holds the Croatian form, which is also the key used for matching on
                        // later runs.
                        existingDept.Name = deptData.NameHr;
                        existingDept.NameEn = deptData.NameEn;
                        existingDept.NameDe = deptData.NameDe;
                        space.CommitChanges();
                    }
                }

                return "Success";
            }
            catch (Exception ex)
            {
                // Departments committed before the exception stay saved; only the remaining ones
                // are skipped.
                return ex.Message;
            }
            finally
            {
                // Restoring here puts the caller's cultures back after a successful return and
                // after a caught exception alike.
                Thread.CurrentThread.CurrentCulture = originalCulture;
                Thread.CurrentThread.CurrentUICulture = originalUICulture;
            }
        }
    }
}
