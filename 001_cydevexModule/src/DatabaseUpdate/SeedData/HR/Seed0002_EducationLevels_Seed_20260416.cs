/*
 * Seeds nine EducationLevel names, creating each one only when no EducationLevel already has the
 * same name after lowercasing and trimming. Each new record is committed at once. An exception
 * ends the run and its message is returned in place of "Success", leaving earlier inserts saved.
 */
using LlamachantFramework.UpdateScripts.Interfaces;
using DevExpress.ExpressApp;
using System;
using cydevex.Module.BusinessObjects.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR {
    public class Seed0002_EducationLevels_Seed_20260416 : IUpdateScript {
        public string UpdateID => "e8b4c5d2-1f7a-49c3-a2b1-5e6d7f8c9a1b";
        public string Description => "Seed data for Education Levels";
        public DateTime CreatedDate => new DateTime(2026, 4, 16);
        public IUpdateScriptType ScriptType => IUpdateScriptType.OnDatabaseUpdate;

        public string Run(IObjectSpace space, Version databaseVersion) {
            try {
                // The array order only decides the order of creation; no rank or sort value is
                // stored with a level.
                string[] levels = { "NKV", "PKV", "KV", "VKV", "SSS", "VŠS", "VSS", "Magisterij", "Doktorat" };

                foreach (var levelName in levels) {
                    var existing = space.FirstOrDefault<EducationLevel>(e => e.Name.ToLower().Trim() == levelName.ToLower().Trim());
                    if (existing == null) {
                        var educationLevel = space.CreateObject<EducationLevel>();
                        educationLevel.Name = levelName;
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
