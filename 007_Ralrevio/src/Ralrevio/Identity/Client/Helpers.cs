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

        private static string _userAgentString;

        /// <summary>
        /// String with name, version and operating system from current assembly.
        /// </summary>
        public static string UserAgentString
        {
            get
            {
                // Built on first read and cached. Concurrent first reads may each build it, but
                // they produce the same string.
                if (string.IsNullOrEmpty(_userAgentString) == true)
                {
                    string name1 = "Unknown";
                    string version1 = "0.0";
                    string name2 = "Unknown";
                    string version2 = "0.0";
                    // If GetEntryAssembly returns null, GetAssemblyInfo swallows the failure and
                    // "Unknown"/"0.0" remain.
                    GetAssemblyInfo(Assembly.GetEntryAssembly(), ref name1, ref version1);
                    GetAssemblyInfo(Assembly.GetExecutingAssembly(), ref name2, ref version2);
                    // Parentheses are stripped because the OS text is wrapped in parentheses in
                    // the format below.
                    string operatingSystem =
                        System.Text.RegularExpressions.Regex.Replace(System.Environment.OSVersion.VersionString, "[()]", string.Empty);

                    _userAgentString = $"{name1}/{version1} ({operatingSystem}) {name2}/{version2}";
                }

                return _userAgentString;
            }
        }

        private static void GetAssemblyInfo(Assembly assembly, ref string name, ref string version)
        {
            try
            {
                AssemblyName assemblyName = assembly.GetName();
                name = assemblyName.Name;
                // Name is assigned first, so if Version is null the name is kept and the version
                // stays at its default.
                version = assemblyName.Version.ToString();
            }
            catch { }
        }
    }
}
