using System;
using DevExpress.ExpressApp;

namespace cydevex.Module.Services;

/// <summary>
/// The caller supplies the object space provider, so the service does not hold one of its own.
/// </summary>
public interface IErrorLoggingService
{
    /// <summary>
    /// Logs an exception together with the current user and optional context information.
    /// </summary>
    void LogException(IObjectSpaceProvider objectSpaceProvider, Exception ex, object currentUser, string? contextInfo = null);
}
