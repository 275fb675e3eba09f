/*
 * Forwards error and critical log entries that carry an exception to the error logging service,
 * which stores them. The user name is read from the XAF security system on the calling thread. A
 * background task then opens its own DI scope to resolve the services and write the record. Lower
 * levels, entries without an exception, and any failure inside the task are dropped.
 */
using Microsoft.Extensions.Logging;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Threading.Tasks;
using DevExpress.ExpressApp;
using DevExpress.ExpressApp.Security;

namespace cydevex.Module.Services;

public class DatabaseLogger : ILogger
{
    private readonly IServiceProvider _serviceProvider;

    public DatabaseLogger(IServiceProvider serviceProvider)
    {
        _serviceProvider = serviceProvider;
    }

    /// <summary>
    /// Scopes are not supported, so null is returned.
    /// </summary>
    public IDisposable BeginScope<TState>(TState state) => null;
    public bool IsEnabled(LogLevel logLevel) => logLevel == LogLevel.Error || logLevel == LogLevel.Critical;

    public void Log<TState>(LogLevel logLevel, EventId eventId, TState state, Exception exception, Func<TState, Exception, string> formatter)
    {
        if (!IsEnabled(logLevel) || exception == null) return;

        // ASP.NET filter nema pojma o XAF SecuritySystem-u pa izvuceno prije background threada
        string currentUserStr = "Sustav / Pozadina";
        // Any failure while reading the security system is swallowed, and the default text is
        // kept.
        try
        {
            if (SecuritySystem.CurrentUser != null)
            {
                currentUserStr = SecuritySystem.CurrentUserName;
            }
        }
        catch { }

        // The task is not awaited, so Log returns before the record is written, and the task
        // resolves its services from a fresh scope instead of the caller's.
        Task.Run(() =>
        {
            try
            {
                using var scope = _serviceProvider.CreateScope();
                var errorLoggingService = scope.ServiceProvider.GetService<IErrorLoggingService>();
                var objectSpaceProvider = scope.ServiceProvider.GetService<IObjectSpaceProvider>();

                if (errorLoggingService == null) return;

                errorLoggingService.LogException(objectSpaceProvider, exception, currentUserStr, "Globalni ASP.NET Logger");
            }
            catch
            {
            }
        });
    }
}
