/*
 * Seeds absence types and paid-leave subtypes so that running it again does not create duplicates.
 * Each type is looked up by its trimmed, lower-cased name. A missing type is created, while an
 * existing one only has its category reset. When the "Godišnji odmor" type is newly created, it is
 * also stored in the HR settings as the vacation type for group absences. The paid-leave subtypes
 * are then added under the "Plaćeni dopust" type and committed together. Any exception stops the
 * run, and its message is returned instead of "Success".
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using System;
using System.Collections.Generic;
using System.Linq;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.UpdateScripts.Interfaces;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed0007_AbsenceTypes_Seed : IUpdateScript
    {
        public string UpdateID => "a1b2c3d4-e5f6-47a8-b9c0-d1e2f3a4b5c6";

        public string Description => "Seed data for Absence Types and Subtypes (Vacation, Sick Leave, Paid Leave, etc.)";

        public DateTime CreatedDate => new DateTime(2026, 04, 16);

        public IUpdateScriptType ScriptType => IUpdateScriptType.DataSeed;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            try
            {
                // 1. Seed Absence Types
                var absenceTypes = new List<(string TypeName, AbsenceCategory Category)>
                {
                    ("Godišnji odmor", AbsenceCategory.Vacation),
                    ("Bolovanje", AbsenceCategory.SickLeave),
                    ("Plaćeni dopust", AbsenceCategory.PaidLeave),
                    ("Rad od kuće", AbsenceCategory.Other),
                    ("Neplaćeni dopust", AbsenceCategory.Other)
                };

                foreach (var typeData in absenceTypes)
                {
                    // Both sides are lower-cased and trimmed, so a stored "bolovanje " matches the
                    // list entry "Bolovanje" and is updated rather than created a second time.
                    var existingType = space.FirstOrDefault<AbsenceType>(t => t.Name.ToLower().Trim() == typeData.TypeName.ToLower().Trim());

                    if (existingType == null)
                    {
                        existingType = space.CreateObject<AbsenceType>();
                        existingType.Name = typeData.TypeName;
                        existingType.Category = typeData.Category;
                        existingType.Description = "Automatski generiran tip: " + typeData.TypeName;
                        space.CommitChanges(); // Commit so the Oid is saved for Subtype linking

                        // Only a type created in this run is linked to the HR settings. If
                        // "Godišnji odmor" already existed, the setting keeps whatever value it
                        // had.
                        if (typeData.TypeName == "Godišnji odmor")
                        {
                            var hrSettings = HR_Settings.GetInstance(space);
                            hrSettings.VacationTypeForGroupAbsenceSet = existingType;
                            space.CommitChanges();
                        }
                    }
                    else
                    {
                        // An existing type keeps its name, description and other data; only its
                        // category is forced back to the seeded value.
                        existingType.Category = typeData.Category;
                        space.CommitChanges();
                    }
                }

                // 2. Seed Paid Leave Subtypes and Max Days
                var paidLeaveType = space.FirstOrDefault<AbsenceType>(t => t.Name == "Plaćeni dopust");
                // This lookup compares the name exactly, without the lower-casing used in the loop
                // above. If no type matches, the subtype step is skipped and the run still returns
                // "Success".
                if (paidLeaveType != null)
                {
                    var paidLeaveSubtypes = new List<(string SubtypeName, int DaysAllowed)>
                    {
                        ("Dobrovoljni davatelji krvi", 1),
                        ("Sklapanje braka i životnog partnerstva", 3),
                        ("Rođenje djeteta", 3),
                        ("Slučaj teže bolesti ili smrti bračnog ili izvanbračnog druga, životnog partnera, neformalnog životnog partnera, djeteta, roditelja, posvojitelja, pastorka ili posvojčeta", 5),
                        ("Slučaj teže bolesti ili smrti drugih krvnih srodnika u ravnoj liniji i njihovih supružnika ili životnih partnera, braće i sestara, djece bez roditelja koje radnik uzdržava, očuha ili maćehe, te osoba koju je radnik po zakonu dužan uzdržavati", 2),
                        ("Polaganje stručnog ispita", 5),
                        ("Polaganje ispita na visokom učilištu", 1),
                        ("Slučaj elementarnih nepogoda (potresa, poplava i dr.)", 4),
                        ("Selidbu u mjestu prebivališta", 1),
                        ("Selidba u drugo mjesto prebivališta", 2)
                    };

                    foreach (var subData in paidLeaveSubtypes)
                    {
                        // A subtype counts as existing only if both its exact name and its
                        // parent's Oid match. Existing subtypes keep their current DaysAllowed, so
                        // changed numbers in the list are not applied to them.
                        var existingSub = space.FirstOrDefault<AbsenceSubType>(st => st.Name == subData.SubtypeName && st.AbsenceType.Oid == paidLeaveType.Oid);
                        if (existingSub == null)
                        {
                            var newSub = space.CreateObject<AbsenceSubType>();
                            newSub.Name = subData.SubtypeName;
                            newSub.AbsenceType = paidLeaveType;
                            newSub.DaysAllowed = subData.DaysAllowed;
                            newSub.Description = subData.SubtypeName;
                        }
                    }
                    // All new subtypes are saved with this single commit, unlike the types above,
                    // which are committed one at a time.
                    space.CommitChanges();
                }

                return "Success";
            }
            catch (Exception ex)
            {
                // Errors are returned as the result string rather than rethrown, so callers must
                // compare against "Success". Types committed before the failure remain saved.
                return ex.Message;
            }
        }
    }
}
