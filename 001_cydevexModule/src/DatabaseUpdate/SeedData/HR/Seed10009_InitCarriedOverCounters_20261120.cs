/*
 * Runs one SQL UPDATE over every HR_AbsenceBalance row. It splits the carried-over days into used,
 * requested and remaining parts, and it takes used days first and then requested days from the
 * carried-over pool. Run applies it only through an XPO session and reports the outcome as a
 * string instead of throwing.
 */
using System;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Xpo;
using LlamachantFramework.UpdateScripts.Interfaces;

namespace cydevex.Module.DatabaseUpdate.SeedData.HR
{
    public class Seed10009_InitCarriedOverCounters_20261120 : IUpdateScript
    {
        /// <summary>
        /// Nulls count as 0, used is capped at carried, and requested is capped at what is left;
        /// for example carried 5, used 3, requested 4 gives used 3, requested min(2,4)=2 and
        /// remaining 0.
        /// </summary>
        private const string Sql = @"UPDATE ""HR_AbsenceBalance"" AS b
SET ""CarriedOverUsed""      = c.used,
    ""CarriedOverRequested"" = c.requested,
    ""CarriedOverRemaining"" = c.carried - c.used - c.requested
FROM (
    SELECT u.""Oid"",
           u.carried,
           u.used,
           LEAST(u.carried - u.used, u.requested_days) AS requested
    FROM (
        SELECT x.""Oid"",
               x.carried,
               LEAST(x.carried, x.used_days) AS used,
               x.requested_days
        FROM (
            SELECT ""Oid"",
                   COALESCE(""CarriedOver"", 0) AS carried,
                   COALESCE(""UsedDays"", 0)                 AS used_days,
                   COALESCE(""RequestedDays"", 0)            AS requested_days
            FROM ""HR_AbsenceBalance""
        ) AS x
    ) AS u
) AS c
WHERE b.""Oid"" = c.""Oid"";";

        public string UpdateID => "14ff396e-613b-4698-8674-fb2c46b495c5";
        public string Description => "Initialise carried-over counters on absence balances (old days first)";
        public DateTime CreatedDate => new(2026, 11, 20, 12, 0, 0);
        public IUpdateScriptType ScriptType => IUpdateScriptType.Seed;

        public string Run(IObjectSpace space, Version? databaseVersion)
        {
            try
            {
                // Raw SQL needs the XPO Session, so other object space types are reported as
                // skipped.
                if (space is not XPObjectSpace xpSpace)
                    return "Skipped: not an XPO object space";

                xpSpace.Session.ExecuteNonQuery(Sql);

                return "Success";
            }
            catch (Exception ex)
            {
                // Failures come back as the exception message, so the caller sees text rather than
                // an exception.
                return ex.Message;
            }
        }
    }
}
