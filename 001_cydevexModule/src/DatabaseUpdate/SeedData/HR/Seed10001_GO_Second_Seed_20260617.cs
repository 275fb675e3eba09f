/*
 * Runs a one-time seed pass over a static list of employee records. Each record is matched to an
 * existing Employee by trimmed, case-insensitive email. The record's prior-year value is added to
 * that employee's carried-over vacation for one hard-coded year. If the record has an end date, an
 * already-approved vacation request is created. Every request shares the vacation absence type
 * that is looked up once before the loop.
 */
using DevExpress.ExpressApp;
using LlamachantFramework.UpdateScripts.Interfaces;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed10001_GO_Second_Seed_20260617 : IUpdateScript
    {
        public string UpdateID => "b14889c5-1072-4264-a240-d1757b2f9032";

        public string Description => "Seed data for initial holidays - second round";

        public DateTime CreatedDate => new DateTime(2026, 6, 17);

        public IUpdateScriptType ScriptType => IUpdateScriptType.SeedData;

        public string Run(IObjectSpace space, Version databaseVersion)
        {
            try
            {
                // If no type's name matches, FirstOrDefault gives null and the requests are saved
                // without an absence type.
                var vacationAbsenceType = space.GetObjects<AbsenceType>().Where(x => x.Name.ToLower().Trim() == "Godišnji odmor".ToLower().Trim()).FirstOrDefault();
                foreach (EmployeeRecord empGO in EmployeeData2.Employees)
                {
                    // Employees with a null Email are filtered out first so ToLower isn't called
                    // on null; records with no match are skipped silently.
                    Employee emp = space.GetObjects<Employee>().Where(x => x.Email != null && x.Email.ToLower().Trim() == empGO.Email.ToLower().Trim()).FirstOrDefault();
                    if (emp != null)
                    {
                        var balance = emp.VacationBalances.Where(x => x.Year == 2026).FirstOrDefault();
                        if (balance != null)
                        {
                            // Adds rather than assigns, so the amount stacks onto whatever
                            // carry-over is already stored.
                            balance.CarriedOver += empGO.Value2025;
                        }
                        // Commits per employee, so a later failure leaves earlier employees saved.
                        space.CommitChanges();

                        if (empGO.to != null)
                        {
                            var request = space.CreateObject<AbsenceRequest>();
                            request.Employee = emp;
                            // The cast assumes from is set whenever to is; a null from throws, and
                            // the catch returns its message.
                            request.StartDate = (DateTime)empGO.from;
                            request.EndDate = (DateTime)empGO.to;
                            request.AbsenceType = vacationAbsenceType;
                            request.Manager = emp.Manager;
                            request.DecisionSent = empGO.from;
                            request.Status = AbsenceStatus.Approved;
                            request.Comment = "Importirano iz Excela!";
                            request.RequestDate = empGO.from;
                            request.ResponseDate = empGO.from;
                            request.EmailSent = empGO.from;
                            // For example, a start two days ahead gets ReminderSent stamped, but a
                            // start yesterday does not.
                            if (DateTime.Now.AddDays(1) <= request.StartDate)
                            {
                                request.ReminderSent = empGO.from;
                            }
                            space.CommitChanges();
                        }
                    }
                }
                return "Success";
            }
            catch (Exception ex)
            {
                // Failures come back as the returned text instead of being thrown.
                return ex.Message;
            }
        }
    }
}
