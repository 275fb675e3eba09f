/*
 * Adds Croatian public holidays for 2026 to 2028 as Holidays records without duplicating ones
 * already stored. Run builds an in-memory list of name and date pairs and looks each one up in the
 * object space. It creates a record only when no match exists, and commits after every insert. An
 * exception ends the loop and its message is returned instead of "Success", while holidays
 * committed before it stay saved.
 */
using LlamachantFramework.UpdateScripts.Interfaces;
using DevExpress.ExpressApp;
using System;
using System.Collections.Generic;
using System.Linq;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR {
    public class Seed0001_Holidays_Seed_2026_To_2028 : IUpdateScript {
        public string UpdateID => "f3a48e71-9c8b-4d2a-a1e5-8f6b7c9d0e12";
        public string Description => "Seed data for Croatian holidays (2026-2028)";
        public DateTime CreatedDate => new DateTime(2026, 4, 16);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                // Each year has the same 14 entries, 42 in all. The movable feasts Uskrs, Uskrsni
                // ponedjeljak and Tijelovo are written as fixed dates, so adding a year means
                // working them out rather than copying them. Tijelovo falls 60 days after Uskrs: 5
                // April 2026 plus 60 days gives 4 June 2026.
                var holidays = new List<(string Name, DateTime Date)>
                {
                    // 2026.
                    ("Nova godina", new DateTime(2026, 1, 1)),
                    ("Sveta tri kralja", new DateTime(2026, 1, 6)),
                    ("Uskrs", new DateTime(2026, 4, 5)),
                    ("Uskrsni ponedjeljak", new DateTime(2026, 4, 6)),
                    ("Praznik rada", new DateTime(2026, 5, 1)),
                    ("Dan državnosti", new DateTime(2026, 5, 30)),
                    ("Tijelovo", new DateTime(2026, 6, 4)),
                    ("Dan antifašističke borbe", new DateTime(2026, 6, 22)),
                    ("Dan pobjede i domovinske zahvalnosti", new DateTime(2026, 8, 5)),
                    ("Velika Gospa", new DateTime(2026, 8, 15)),
                    ("Svi sveti", new DateTime(2026, 11, 1)),
                    ("Dan sjećanja na žrtve Domovinskog rata", new DateTime(2026, 11, 18)),
                    ("Božić", new DateTime(2026, 12, 25)),
                    ("Sveti Stjepan", new DateTime(2026, 12, 26)),

                    // 2027.
                    ("Nova godina", new DateTime(2027, 1, 1)),
                    ("Sveta tri kralja", new DateTime(2027, 1, 6)),
                    ("Uskrs", new DateTime(2027, 3, 28)),
                    ("Uskrsni ponedjeljak", new DateTime(2027, 3, 29)),
                    ("Praznik rada", new DateTime(2027, 5, 1)),
                    ("Tijelovo", new DateTime(2027, 5, 27)),
                    ("Dan državnosti", new DateTime(2027, 5, 30)),
                    ("Dan antifašističke borbe", new DateTime(2027, 6, 22)),
                    ("Dan pobjede i domovinske zahvalnosti", new DateTime(2027, 8, 5)),
                    ("Velika Gospa", new DateTime(2027, 8, 15)),
                    ("Svi sveti", new DateTime(2027, 11, 1)),
                    ("Dan sjećanja na žrtve Domovinskog rata", new DateTime(2027, 11, 18)),
                    ("Božić", new DateTime(2027, 12, 25)),
                    ("Sveti Stjepan", new DateTime(2027, 12, 26)),

                    // 2028.
                    ("Nova godina", new DateTime(2028, 1, 1)),
                    ("Sveta tri kralja", new DateTime(2028, 1, 6)),
                    ("Uskrs", new DateTime(2028, 4, 16)),
                    ("Uskrsni ponedjeljak", new DateTime(2028, 4, 17)),
                    ("Praznik rada", new DateTime(2028, 5, 1)),
                    ("Dan državnosti", new DateTime(2028, 5, 30)),
                    ("Tijelovo", new DateTime(2028, 6, 15)),
                    ("Dan antifašističke borbe", new DateTime(2028, 6, 22)),
                    ("Dan pobjede i domovinske zahvalnosti", new DateTime(2028, 8, 5)),
                    ("Velika Gospa", new DateTime(2028, 8, 15)),
                    ("Svi sveti", new DateTime(2028, 11, 1)),
                    ("Dan sjećanja na žrtve Domovinskog rata", new DateTime(2028, 11, 18)),
                    ("Božić", new DateTime(2028, 12, 25)),
                    ("Sveti Stjepan", new DateTime(2028, 12, 26))
                };

                foreach (var holidayData in holidays) {
                    // A match needs both the same date and the same name after lowercasing and
                    // trimming. So " nova godina " on 1 January 2026 blocks a new "Nova godina",
                    // but a differently spelled name on that date gets a second record.
                    var existing = space.FirstOrDefault<Holidays>(h =>
                        h.Date == holidayData.Date &&
                        h.Holiday.ToLower().Trim() == holidayData.Name.ToLower().Trim());

                    if (existing == null) {
                        var holiday = space.CreateObject<Holidays>();
                        holiday.Holiday = holidayData.Name;
                        holiday.Date = holidayData.Date;
                        // Year is copied from the date, so the 25 December 2028 entry gets Year
                        // 2028.
                        holiday.Year = holidayData.Date.Year;
                        // Committing each insert on its own means a rerun after a partial failure
                        // adds only the holidays still missing.
                        space.CommitChanges();
                    }
                }
                return "Success";
            }
            catch (Exception ex) {
                // The error is returned as text rather than thrown, so the caller sees the message
                // in place of "Success".
                return ex.Message;
            }
        }
    }
}
