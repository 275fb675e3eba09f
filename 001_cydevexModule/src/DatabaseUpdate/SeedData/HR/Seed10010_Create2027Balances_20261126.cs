/*
 * Creates the absence balances for TargetYear for each active employee who has none yet. It uses
 * AbsenceBalanceService.GetOrCreateBalance on the XPO session and stops early when no HR_Settings
 * record exists. Each employee is counted as already existing, created or not created. Changes are
 * committed only when at least one row was created, and the counts are returned in a summary
 * string, with any exception returned as its message.
 */
using System;
using System.Linq;
using DevExpress.Data.Filtering;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using DevExpress.Xpo;
using cydevex.Module.BusinessObjects.HR;
using cydevex.Module.Code.HR.Absence;
using LlamachantFramework.UpdateScripts.Interfaces;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    /// <summary>
    /// Einde-jaar: maak de absentiebalansen voor 2027 aan.
    /// </summary>
    public class Seed10010_Create2027Balances_20261126 : IUpdateScript
    {
        private const int TargetYear = 2027;

        public string UpdateID => "b28dbdfc-dcdd-45c6-817b-f164c1e185a6";
        public string Description => "Create 2027 absence balances for employees";
        public DateTime CreatedDate => new(2026, 11, 26, 13, 0, 0);
        public IUpdateScriptType ScriptType => IUpdateScriptType.Seed;

        public string Run(IObjectSpace space, Version? databaseVersion)
        {
            try
            {
                if (space is not XPObjectSpace xpSpace)
                    return "Skipped: not an XPO object space";

                var session = xpSpace.Session;

                // InTransaction also finds uncommitted objects in the session, and the null
                // criteria accepts any HR_Settings row.
                HR_Settings settings = session.FindObject<HR_Settings>(PersistentCriteriaEvaluationBehavior.InTransaction, null);
                if (settings == null)
                    return "Skipped: HR_Settings not found, no balances created";

                var employees = space.GetObjects<Employee>(CriteriaOperator.Parse("IsActive = True")).ToList();
                int created = 0;
                int alreadyExisted = 0;
                int notCreated = 0;

                foreach (var employee in employees)
                {
                    // This check keeps existing rows in their own count, because any non-null
                    // result from GetOrCreateBalance is counted as created.
                    var existing = session.FindObject<AbsenceBalance>(PersistentCriteriaEvaluationBehavior.InTransaction,
                        CriteriaOperator.Parse("Employee = ? And Year = ?", employee, TargetYear));
                    if (existing != null)
                    {
                        alreadyExisted++;
                        continue;
                    }

                    var balance = AbsenceBalanceService.GetOrCreateBalance(session, employee, TargetYear);
                    // A null result means the service produced no balance, and the employee is
                    // counted as not created.
                    if (balance != null)
                        created++;
                    else
                        notCreated++;
                }

                // When every employee already had a balance, for example 40 of 40, nothing is
                // committed.
                if (created > 0)
                    space.CommitChanges();

                return $"Success: {created} balance rows for {TargetYear} created, {alreadyExisted} already existed, {notCreated} not created";
            }
            catch (Exception ex)
            {
                return ex.Message;
            }
        }
    }
}
