using System;
using System.Linq;
using System.Security.Cryptography;
using System.Text;

namespace System.Security.Cryptography
{
    /// <summary>
    /// Cryptography helpers.
    /// </summary>
    public static class Cryptography
    {
        private const string STRING_FORMAT = "x2";

        /// <summary>
        /// Get Sha256 hash from string.
        /// </summary>
        /// <param name="value">String value.</param>
        /// <returns>Hased value.</returns>
        public static string GetHash(string value)
        {
            using (var hash = SHA256.Create())
            {
                // The text is UTF-8 encoded first, so the same string gives the same hash on every
                // platform; null input throws.
                byte[] hashBytes = hash.ComputeHash(Encoding.UTF8.GetBytes(value));

                // Each byte becomes two lowercase hex digits, so the result is always 64
                // characters.
                return string.Concat(hashBytes.Select(item => item.ToString(STRING_FORMAT)));
            }
        }
    }
}
