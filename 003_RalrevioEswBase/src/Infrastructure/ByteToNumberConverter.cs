using System;
using System.Linq;

namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// ByteToNumberConverter converter.
    /// </summary>
    public static class ByteToNumberConverter
    {
        /// <summary>
        /// Get number from byte array.
        /// </summary>
        /// <param name="bytes">Byte array.</param>
        /// <returns>Cislo.</returns>
        public static long GetNumberFromByteArray(byte[] bytes)
        {
            // An empty array yields 0.
            if (!bytes.Any())
            {
                return 0;
            }

            // The bytes are read as big-endian. On little-endian machines the caller's array is
            // reversed in place, which changes the array that was passed in.
            if (BitConverter.IsLittleEndian)
            {
                Array.Reverse(bytes);
            }

            // ToInt64 reads the first 8 bytes and throws if fewer than 8 remain.
            return BitConverter.ToInt64(bytes);
        }
    }
}
