/*
 * Builds a user-agent string once from the entry and executing assemblies' names and versions plus
 * the OS version, and caches it in a static field.
 */
using System.Reflection;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Helper class.
    /// </summary>
    public static class Helpers
    {
        /// <summary>
        /// Default timeout in seconds.
        /// </summary>
        public const int DefaultTimeoutInSeconds = 30;

        /// <summary>
        /// Cache for UserAgentString; stays null until the property is first read.
        /// </summary>
        private static string _userAgentString;

        /// <summary>
        /// String with name, version and operating system from current assembly.
        /// </summary>
        public static string UserAgentString
        {
            get
            {
                if (string.IsNullOrEmpty(_userAgentString) == true)
                {
                    string entryName = "Unknown";
                    string entryVersion = "0.0";
                    string libraryName = "Unknown";
                    string libraryVersion = "0.0";
                    GetAssemblyInfo(Assembly.GetEntryAssembly(), ref entryName, ref entryVersion);
                    GetAssemblyInfo(Assembly.GetExecutingAssembly(), ref libraryName, ref libraryVersion);
                    // Parentheses are removed from the OS text so they don't clash with the pair
                    // that wraps it in the result.
                    string operatingSystem =
                        System.Text.RegularExpressions.Regex.Replace(System.Environment.OSVersion.VersionString, "[()]", string.Empty);

                    _userAgentString = $"{entryName}/{entryVersion} ({operatingSystem}) {libraryName}/{libraryVersion}";
                }

                return _userAgentString;
            }
        }

        private static void GetAssemblyInfo(Assembly assembly, ref string name, ref string version)
        {
            // Any failure, such as a null assembly, is swallowed and keeps the caller's defaults.
            try
            {
                AssemblyName assemblyName = assembly.GetName();
                name = assemblyName.Name;
                // If this throws, name may already be set while version keeps its default.
                version = assemblyName.Version.ToString();
            }
            catch { }
        }
    }
}
