using System;

namespace Ralrevio.Esw.Base.Helpers
{

    /// <summary>
    /// Main application environment variables helper.
    /// </summary>
    public static class EnvironmentHelper
    {
        /// <summary>
        /// It provides information about the runtime environment name for a function.
        /// </summary>
        private const string AzureFunctionEnvironmentVariableName = "AZURE_FUNCTIONS_ENVIRONMENT";

        /// <summary>
        /// Environment names are matched ignoring case, so "production" also counts.
        /// </summary>
        private const string ProductionEnvironment = "Production";

        private const string TestEnvironment = "Test";

        /// <summary>
        /// Get the Azure function environment name.
        /// </summary>
        public static string GetAzFunEnvironmentName()
            => Environment.GetEnvironmentVariable(AzureFunctionEnvironmentVariableName);

        /// <summary>
        /// Check if it runs in the environment specified by the parameter.
        /// </summary>
        /// <param name="environmentName">Azure function environment name.</param>
        public static bool IsAzFunEnvironment(string environmentName)
            => string.Equals(GetAzFunEnvironmentName(), environmentName, StringComparison.OrdinalIgnoreCase);

        /// <summary>
        /// Check if it runs in a Production environment.
        /// </summary>
        public static bool IsAzFunProduction()
            => IsAzFunEnvironment(ProductionEnvironment);

        /// <summary>
        /// Check if it runs in a Test environment.
        /// </summary>
        public static bool IsAzFunTest()
            => IsAzFunEnvironment(TestEnvironment);
    }
}
