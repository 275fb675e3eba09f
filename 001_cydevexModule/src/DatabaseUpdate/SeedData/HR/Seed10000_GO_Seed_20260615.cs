/*
 * Imports vacation data for each entry in EmployeeData.Employees. Entries are matched to existing
 * employees by trimmed, lower-cased e-mail, and entries with no matching employee are skipped. For
 * a matched employee, the carried-over days are written to one year's vacation balance. If the
 * entry has an end date, an already approved vacation AbsenceRequest is also created. The vacation
 * type is looked up once, using the name seeded by the absence-type script. An exception stops the
 * import and returns its message, while earlier commits remain saved.
 */
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using cydevex.Module.BusinessObjects.HR;
using LlamachantFramework.UpdateScripts.Interfaces;
using System;
using System.Linq;
using cydevex.Module.Code.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed10000_GO_Seed_20260615 : IUpdateScript
    {
        public string UpdateID => "b24399c7-6052-4464-a270-d2657b2f8029";

        public string Description => "Seed data for initial holidays";

        public DateTime CreatedDate => new DateTime(2026, 06, 16);

        public IUpdateScriptType ScriptType => IUpdateScriptType.DataSeed;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            try
            {
                // GetObjects loads the absence types and the filter runs in memory. If no type has
                // this name, vacationType is null and the requests below are created without an
                // absence type.
                var vacationType = space.GetObjects<AbsenceType>().Where(x => x.Name.ToLower().Trim() == "Godišnji odmor".ToLower().Trim()).FirstOrDefault();

                // ---------------------------------------------------------
                // PROCESS THE IMPORT
                // ---------------------------------------------------------

                foreach (var empGO in EmployeeData.Employees)
                {
                    // A. Find the Employee by e-mail
                    var emp = space.GetObjects<Employee>().Where(x => x.Email != null && x.Email.ToLower().Trim() == empGO.Email.ToLower().Trim()).FirstOrDefault();

                    if (emp != null)
                    {
                        // B. Set 2025 Balance (Carry Over) on the 2026 balance
                        var balance = emp.VacationBalances.Where(x => x.Year == 2026).FirstOrDefault();
                        // CarriedOver is written only when the employee has a balance for that
                        // year and its value is zero or less. A positive carry-over already set is
                        // therefore kept on later runs. An employee without that year's balance
                        // gets no carry-over at all.
                        if (balance != null && balance.CarriedOver <= 0) { balance.CarriedOver = empGO.Value2025; }

                        // This commits the balance change on its own, before any request is
                        // created for the same employee.
                        space.CommitChanges(); // Save balance changes

                        // C. Create Request & Approve
                        if (empGO.to != null)
                        {
                            // No existing request is looked up first, so each run adds a new
                            // approved request for every entry that has an end date.
                            var request = space.CreateObject<AbsenceRequest>();
                            request.Employee = emp;
                            // Only to is checked before this point, so an entry that has to but no
                            // from makes this cast throw. That exception stops the whole import.
                            request.StartDate = (DateTime)empGO.from;
                            request.EndDate = (DateTime)empGO.to;
                            
                            request.AbsenceType = vacationType; // Standard Vacation
                            // The manager is copied from the employee as it is now and may be
                            // null.
                            request.Manager = emp.Manager;

                            // The decision, request, response and e-mail timestamps are all set to
                            // the absence start date, so the imported request looks as if it had
                            // been fully processed on that day.
                            request.DecisionSent = empGO.from;
                            request.Status = AbsenceStatus.Approved;
                            request.Comment = "Importirano iz Excela!";
                            request.RequestDate = empGO.from;
                            request.ResponseDate = empGO.from;
                            request.EmailSent = empGO.from;
                            // ReminderSent is filled only when the absence starts at least one day
                            // from now. An absence starting two days ahead gets it; one that has
                            // already started keeps it null.
                            if (DateTime.Now.AddDays(1) <= empGO.from)
                            {
                                request.ReminderSent = empGO.from;
                            }

                            // Each request is committed separately, so requests created before a
                            // later failure stay saved.
                            space.CommitChanges();
                        }
                    }
                }

                return "Success";
            }
            catch (Exception ex)
            {
                return ex.Message;
            }
        }
    }
}
