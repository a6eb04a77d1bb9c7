/*
 * Logger that discards every message and scope; the private constructor leaves the static Instance
 * as the only object, and BeginScope returns null rather than a disposable scope.
 */
using Microsoft.Extensions.Logging;

namespace Ralrevio.Framework.Core;

internal sealed class NullLogger<TCategoryName> : ILogger<TCategoryName>
{
    private NullLogger() { }
    public static readonly NullLogger<TCategoryName> Instance = new NullLogger<TCategoryName>();
    public IDisposable? BeginScope<TState>(TState state) => null;
    public bool IsEnabled(LogLevel logLevel) => true;

    public void Log<TState>(
        LogLevel logLevel,
        EventId eventId,
        TState state,
        Exception? exception,
        Func<TState, Exception?, string> formatter)
    { }
}
