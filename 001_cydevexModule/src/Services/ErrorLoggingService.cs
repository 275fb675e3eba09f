/*
 * Saves an exception as a SystemErrorLog record in its own object space and commits it at once.
 * The kind of current user decides the Source: an Employee is also linked to the record, any other
 * object is stored as its ToString text, and null marks a background job. Null inputs and any
 * failure while saving go only to trace output and never reach the caller.
 */
using System;
using cydevex.Module.BusinessObjects.Communication;
using cydevex.Module.BusinessObjects.HR;
using DevExpress.ExpressApp;

namespace cydevex.Module.Services;

public class ErrorLoggingService : IErrorLoggingService {
    public void LogException(IObjectSpaceProvider objectSpaceProvider, Exception ex, object currentUser, string contextInfo = null) {
        if (objectSpaceProvider == null || ex == null) {
            System.Diagnostics.Trace.WriteLine("ErrorLoggingService: objectSpaceProvider or Exception is null. Logging aborted.");
            return;
        }

        try {
            // A separate object space means CommitChanges saves only this record and none of the
            // changes pending in the caller's space.
            using var objectSpace = objectSpaceProvider.CreateObjectSpace();
            var errorLog = objectSpace.CreateObject<SystemErrorLog>();

            errorLog.Timestamp = DateTime.Now;
            errorLog.Message = ex.Message ?? "No message";
            errorLog.StackTrace = ex.StackTrace ?? "No stack trace";
            errorLog.Notes = contextInfo;

            if(currentUser is Employee emp) {
                // GetObject brings the employee into this object space, since the instance passed
                // in may belong to another one.
                errorLog.Employee = objectSpace.GetObject(emp);
                errorLog.Source = emp.FullName;
            } else if(currentUser != null) {
                errorLog.Source = currentUser.ToString();
            } else {
                errorLog.Source = "Sustav / Pozadinski Job";
                // The no-session note is added only when the caller supplied no context text.
                if(string.IsNullOrEmpty(errorLog.Notes))
                    errorLog.Notes = "Nema aktivne korisničke sesije.";
            }

            objectSpace.CommitChanges();
        } catch(Exception fatalDbEx) {
            System.Diagnostics.Trace.WriteLine("Critical failure in ErrorLoggingService: " + fatalDbEx.Message);
        }
    }
}
