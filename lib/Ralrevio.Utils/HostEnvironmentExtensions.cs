/*
 * True in the Development environment or in one named Test.
 */
using Microsoft.Extensions.Hosting;

namespace Ralrevio.Utils;

public static class HostEnvironmentExtensions
{
    public static bool IsTestOrDevelopment(this IHostEnvironment environment)
        => environment.IsDevelopment() || environment.IsEnvironment("Test");
}
