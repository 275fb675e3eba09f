/*
 * Gives every logging category a new DatabaseLogger that shares the same service provider;
 * category names are ignored, and Dispose has nothing to release.
 */
using Microsoft.Extensions.Logging;
using System;

namespace cydevex.Module.Services;

public class DatabaseLoggerProvider : ILoggerProvider
{
    private readonly IServiceProvider _serviceProvider;

    public DatabaseLoggerProvider(IServiceProvider serviceProvider)
    {
        _serviceProvider = serviceProvider;
    }

    public ILogger CreateLogger(string categoryName)
    {
        return new DatabaseLogger(_serviceProvider);
    }

    public void Dispose() { }
}
