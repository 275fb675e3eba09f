/*
 * Hands out running numbers per document type and calendar year, formatted as prefix, dash, padded
 * number, slash, year. The counter lives in a DocumentSequence row that is read and incremented in
 * its own unit of work under a process-wide lock.
 */
using System;
using System.Threading;

using DevExpress.Data.Filtering;
using DevExpress.Xpo;

using cydevex.Module.BusinessObjects.System;
using cydevex.Module.Code.System;

namespace cydevex.Module.Code.Helpers;

public static class SequenceGenerator
{
    /// <summary>
    /// The lock serializes callers only within this process.
    /// </summary>
    private static readonly Lock syncRoot = new();

    public static string GenerateNextNumber(Session session, SequenceDocumentType documentType, string prefix)
    {
        // Numbers can only be generated where the session has a data layer.
        if (session.DataLayer is null)
        {
            throw new InvalidOperationException("Generiranje brojeva je dopušteno isključivo na strani servera (Middle Tier / Blazor).");
        }

        var currentYear = DateTime.Today.Year;
        int next;

        using (syncRoot.EnterScope())
        {
            // Use a dedicated UnitOfWork for this atomic check-and-increment to prevent phantom gaps
            // in the main Session's UoW.
            using var newSession = new UnitOfWork(session.DataLayer, []);
            var sequence = newSession.FindObject<DocumentSequence>(
                CriteriaOperator.Parse("DocumentType = ? AND Year = ?", documentType, currentYear));

            if (sequence is null)
            {
                // A row is missing for the first number of a type in a new year, so numbering
                // restarts at 1 each year.
                sequence = new DocumentSequence(newSession)
                {
                    DocumentType = documentType,
                    Year = currentYear,
                    NextNumber = 1
                };
            }

            next = sequence.NextNumber;
            sequence.NextNumber++;
            // Committing inside the lock stores the increment before the next caller reads the
            // row. Because this is a separate unit of work, the number stays consumed even if the
            // caller's session is never committed.
            newSession.CommitChanges();
        }

        // D2 pads to at least two digits. With prefix "P", next 7 gives "P-07/" plus the year, and
        // next 123 gives "P-123/" plus the year.
        return $"{prefix}-{next:D2}/{currentYear}";
    }
}
