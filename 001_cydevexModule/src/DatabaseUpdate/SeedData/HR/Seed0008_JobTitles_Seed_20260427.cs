/*
 * Ensures that each job title in a fixed list exists, creating any missing one with only its name
 * set. Titles are matched case-insensitively and with surrounding spaces ignored. A stored
 * "Asistent u prodaji" therefore satisfies the entry "Asistent U Prodaji" and is left exactly as
 * it is. Existing titles are never modified, and each new title is committed on its own. A failure
 * returns the exception message, and titles committed before it stay saved.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using System;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.UpdateScripts.Interfaces;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed0008_JobTitles_Seed_20260427 : IUpdateScript
    {
        public string UpdateID => "3b8a1c93-5f21-4d9e-b873-1029384756ab";

        public string Description => "Seed data for Job Titles";

        public DateTime CreatedDate => new DateTime(2026, 04, 27);

        public IUpdateScriptType ScriptType => IUpdateScriptType.DataSeed;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            try
            {
                // Hardcoded job titles
                string[] titles = new string[]
                {
                    "Administrativni Asistent",
                    "Asistent Menadžera Financija",
                    "Asistent U Marketingu",
                    "Asistent U Prodaji",
                    "Bravar",
                    "Električar U Proizvodnji Elektro Ormara",
                    "Električar U Proizvodnji Elektro Ormara - Junior",
                    "Električar U Proizvodnji Elektro Ormara - Senior",
                    "Električar Za Obnovljive Izvore Energije",
                    "Inženjer Projektant Telekomunikacijske Mreže",
                    "Inženjer Projektant U Proizvodnji Elektro Ormara",
                    "Inženjer Projektant Za Obnovljive Izvore Energije",
                    "IT Administrator",
                    "Menadžer Financija",
                    "Operater Građevinskih Strojeva",
                    "Projektni Koordinator",
                    "Projektni Referent",
                    "Računovođa",
                    "Specijalist Za Dokumentaciju",
                    "Specijalist Za Inventar",
                    "Specijalist Za Nabavu",
                    "Specijalist Za Sustav Kvalitete I Izvještavanje",
                    "Stručnjak Za Zaštitu Na Radu",
                    "Supervizor Proizvodnje",
                    "Tehničar Za Obnovljive Izvore Energije",
                    "Tehničar Za Obnovljive Izvore Energije - Junior",
                    "Tehničar Za Obnovljive Izvore Energije - Senior",
                    "Tehničar Za Telekomunikacije",
                    "Tehničar Za Telekomunikacije - Junior",
                    "Tehničar Za Telekomunikacije - Senior",
                    "Uprava",
                    "Voditelj Kontrole Kvalitete U Proizvodnji Elektro Ormara",
                    "Voditelj Ljudskih Resursa I Voznog Parka",
                    "Voditelj Marketinga",
                    "Voditelj Odjela Obnovljivih Izvora Energije",
                    "Voditelj Odjela Posebnih Projekata",
                    "Voditelj Odjela Telekomunikacija",
                    "Voditelj Odjela Za Proizvodnju Elektro Ormara",
                    "Voditelj Prodaje",
                    "Voditelj Projekta",
                    "Voditelj Ureda"
                };

                // Titles are processed in array order, one lookup and at most one insert each.
                for (int i = 0; i < titles.Length; i++)
                {
                    var titleData = titles[i];

                    // Lower-casing and trimming both sides lets titles spelled with different
                    // capitalisation or padding count as the same record, so no duplicate is
                    // created for them.
                    var existingTitle = space.FirstOrDefault<JobTitle>(j => j.TitleName.ToLower().Trim() == titleData.ToLower().Trim());

                    if (existingTitle == null)
                    {
                        existingTitle = space.CreateObject<JobTitle>();
                        existingTitle.TitleName = titleData;
                        // Committing inside the loop means a failure on a later title does not
                        // undo titles already created in this run.
                        space.CommitChanges();
                    }
                }

                // "Success" is returned whether or not any title was actually created.
                return "Success";
            }
            catch (Exception ex)
            {
                // The caller receives the exception message as the result instead of an exception.
                return ex.Message;
            }
        }
    }
}
