/*
 * Makes every job title in a fixed list active and sets its Croatian name and its English and
 * German translations, creating the title if it is missing. Matching uses the trimmed, lower-cased
 * Croatian name. A title stored as "Asistent U Prodaji" by the earlier job-title seed is therefore
 * found and renamed to this list's spelling, "Asistent u prodaji". Unlike the department script,
 * existing translations are always overwritten here. The thread cultures are set to hr-HR during
 * processing and restored in finally. Each title is committed on its own, and an exception returns
 * its message. Titles absent from the list are not touched and keep their current IsActive value.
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
    public class Seed0011_JobTitles_Translations_Seed_20260708 : IUpdateScript
    {
        public string UpdateID => "f8e7d6c5-b4a3-4921-8f7e-6d5c4b3a2109";

        public string Description => "Seed English and German translations for all company Job Titles";

        public DateTime CreatedDate => new DateTime(2026, 07, 08, 13, 30, 0);

        public IUpdateScriptType ScriptType => IUpdateScriptType.DataSeed;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            // Saved outside the try so the finally block can put both cultures back whatever
            // happens inside.
            var originalCulture = Thread.CurrentThread.CurrentCulture;
            var originalUICulture = Thread.CurrentThread.CurrentUICulture;

            try
            {
                // With hr-HR current, culture-sensitive operations such as an in-memory ToLower
                // use Croatian rules for the duration of the run.
                var hrCulture = new CultureInfo("hr-HR");
                Thread.CurrentThread.CurrentCulture = hrCulture;
                Thread.CurrentThread.CurrentUICulture = hrCulture;

                // Kompletan popis zvanja s prijevodima (TitleName, TitleEn, TitleDe)
                #pragma warning disable CS8629
                var titleSeeds = new (string TitleName, string TitleEn, string TitleDe)[]
                {
                    ("Uprava", "Board Member", "Geschäftsführung"),
                    ("Voditelj odjela telekomunikacija", "Head of Telecommunications", "Leiter der Telekom-Division"),
                    ("Voditelj odjela obnovljivih izvora energije", "Head of Renewable Energy", "Leiter der Abteilung Erneuerbare Energien"),
                    ("Voditelj odjela za proizvodnju elektro ormara", "Head of Electrical Cabinet Production", "Leiter der Abteilung Schaltschrankbau"),
                    ("Voditelj odjela posebnih projekata", "Head of Special Projects", "Leiter der Abteilung für Sonderprojekte"),
                    ("Menadžer financija", "Finance Manager", "Finanzmanager"),
                    ("Voditelj prodaje", "Sales Manager", "Verkaufsleiter"),
                    ("Voditelj marketinga", "Marketing Manager", "Marketingleiter"),
                    ("Voditelj ljudskih resursa i voznog parka", "HR and Fleet Manager", "Personal- und Fuhrparkleiterin"),
                    ("Voditelj ureda", "Office Manager", "Büroleiterin"),
                    ("Voditelj projekta", "Project Manager", "Projektleiter"),
                    ("Voditelj kontrole kvalitete u proizvodnji elektro ormara", "Quality Control Manager", "Qualitätskontrollleiter in der Produktion von Schaltschränken"),
                    ("Inženjer projektant telekomunikacijske mreže", "Telecommunications Network Design Engineer", "Ingenieur für die Entwicklung von Telekommunikationsnetzwerken"),
                    ("Inženjer projektant za obnovljive izvore energije", "Renewable Energy Design Engineer", "Projektingenieur für erneuerbare Energiequellen"),
                    ("Inženjer projektant u proizvodnji elektro ormara", "Electrical Cabinet Design Engineer", "Projektingenieur im Schaltschrankbau"),
                    ("Supervizor proizvodnje", "Production Supervisor", "Supervisor für die Produktion"),
                    ("Specijalist za dokumentaciju", "Documentation Specialist", "Dokumentationsspezialist"),
                    ("Specijalist za nabavu", "Procurement Specialist", "Beschaffungsspezialist"),
                    ("Specijalist za sustav kvalitete i izvještavanje", "Quality System and Reporting Specialist", "Spezialist für Qualitätssysteme und Berichterstattung"),
                    ("Specijalist za inventar", "Inventory Specialist", "Inventar-Spezialist"),
                    ("Stručnjak za zaštitu na radu", "Occupational Safety Expert", "Fachkraft für Arbeitssicherheit"),
                    ("IT Administrator", "IT Administrator", "IT-Administrator"),
                    ("Projektni referent", "Project Clerk", "Projektreferent"),
                    ("Projektni koordinator", "Project Coordinator", "Projektkoordinator"),
                    ("Računovođa", "Accountant", "Buchhalter"),
                    ("Asistent menadžera financija", "Finance Manager Assistant", "Assistentin des Finanzleiters"),
                    ("Asistent u prodaji", "Sales Assistant", "Verkaufsassistent"),
                    ("Asistent u marketingu", "Marketing Assistant", "Marketingassistentin"),
                    ("Administrativni asistent", "Administrative Assistant", "Verwaltungsassistent"),
                    ("Tehničar za telekomunikacije - junior", "Junior Telecommunications Technician", "Telekommunikationstechniker - Junior"),
                    ("Tehničar za telekomunikacije", "Telecommunications Technician", "Telekommunikationstechniker"),
                    ("Tehničar za telekomunikacije - senior", "Senior Telecommunications Technician", "Telekommunikationstechniker - Senior"),
                    ("Tehničar za obnovljive izvore energije - junior", "Junior Renewable Energy Technician", "Techniker für erneuerbare Energien - Junior"),
                    ("Tehničar za obnovljive izvore energije", "Renewable Energy Technician", "Techniker für erneuerbare Energien"),
                    ("Tehničar za obnovljive izvore energije - senior", "Senior Renewable Energy Technician", "Techniker für erneuerbare Energien - Senior"),
                    ("Električar u proizvodnji elektro ormara - junior", "Junior Electrical Cabinet Electrician", "Elektriker im Schaltschrankbau - Junior"),
                    ("Električar u proizvodnji elektro ormara", "Electrical Cabinet Electrician", "Elektriker im Schaltschrankbau"),
                    ("Električar u proizvodnji elektro ormara - senior", "Senior Electrical Cabinet Electrician", "Elektriker im Schaltschrankbau - Senior"),
                    ("Električar za obnovljive izvore energije", "Renewable Energy Electrician", "Elektriker für erneuerbare Energien"),
                    ("Bravar", "Locksmith", "Schlosser"),
                    ("Operater građevinskih strojeva", "Construction Machine Operator", "Baumaschinenführer")
                };
                #pragma warning restore CS8629

                foreach (var titleData in titleSeeds)
                {
                    // Example: a stored "Tehničar Za Telekomunikacije - Junior" lower-cases to
                    // "tehničar za telekomunikacije - junior", the same as the list entry, so that
                    // record is updated rather than duplicated. If several stored titles differ
                    // only in case, just one of them is returned and updated.
                    var existingTitle = space.FirstOrDefault<JobTitle>(j => j.TitleName.ToLower().Trim() == titleData.TitleName.ToLower().Trim());

                    if (existingTitle != null)
                    {
                        // Aktiviraj i prepiši naziv i prijevode
                        existingTitle.IsActive = true;
                        // Writing TitleName back replaces the stored capitalisation with the
                        // list's form. That is the only effect, because the record was already
                        // matched case-insensitively.
                        existingTitle.TitleName = titleData.TitleName;
                        // Any existing English or German value is replaced unconditionally, so
                        // manual edits to these translations are lost when the script runs.
                        existingTitle.TitleNameEn = titleData.TitleEn;
                        existingTitle.TitleNameDe = titleData.TitleDe;
                        // A per-title commit keeps titles processed before a later failure saved.
                        space.CommitChanges();
                    }
                    else
                    {
                        // Ako naslov ne postoji, kreiraj ga
                        existingTitle = space.CreateObject<JobTitle>();
                        // New titles get all three names in one step, so no untranslated record is
                        // ever committed.
                        existingTitle.TitleName = titleData.TitleName;
                        existingTitle.TitleNameEn = titleData.TitleEn;
                        existingTitle.TitleNameDe = titleData.TitleDe;
                        // IsActive is set explicitly on creation, so the result does not depend on
                        // the property's default value.
                        existingTitle.IsActive = true;
                        space.CommitChanges();
                    }
                }

                // "Success" only means no exception occurred; it does not report how many titles
                // were created or updated.
                return "Success";
            }
            catch (Exception ex)
            {
                // The exception message is returned, and the finally block still restores the
                // caller's cultures.
                return ex.Message;
            }
            finally
            {
                // The cultures are restored last, after the return value has already been decided
                // in try or catch.
                Thread.CurrentThread.CurrentCulture = originalCulture;
                Thread.CurrentThread.CurrentUICulture = originalUICulture;
            }
        }
    }
}
