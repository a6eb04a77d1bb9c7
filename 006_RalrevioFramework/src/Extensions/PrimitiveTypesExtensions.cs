using System.Buffers.Binary;
using System.Diagnostics.CodeAnalysis;
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Extensions;

public static class PrimitiveTypesExtensions
{
    /// <summary>
    /// Converts an 64-bit signed integer to its equivalent <see cref="Guid"/> value.
    /// </summary>
    /// <param name="value">The 64-bit signed integer value.</param>
    public static Guid ToGuid(this long value)
    {
        // The long fills bytes 0–7 little-endian and bytes 8–15 stay zero. Example: 42 gives
        // 0000002a-0000-0000-0000-000000000000 and -1 gives ffffffff-ffff-ffff-0000-000000000000.
        Span<byte> guid = stackalloc byte[16];
        BinaryPrimitives.WriteInt64LittleEndian(guid, value);

        return new Guid(guid);
    }

    /// <summary>
    /// Converts an 32-bit signed integer to its equivalent <see cref="Guid"/> value.
    /// </summary>
    /// <param name="value">The 32-bit signed integer value.</param>
    public static Guid ToGuid(this int value) => ToGuid((long)value);

    /// <summary>
    /// Converts GUID value to 64-bit signed integer value. This conversion is not possible
    /// for all GUIDs. This operation will only work for for GUIDs in which the least significant
    /// 8 bytes are filled with zero.
    /// </summary>
    /// <param name="value">The GUID value to convert.</param>
    /// <exception cref="OverflowException">
    ///     <paramref name="value"/> is not a valid 64-bit signed integer representation, i.e. least significant 8 bytes
    ///     are not filled with zero.
    /// </exception>
    public static long ToInt64(this Guid value)
    {
        // ToByteArray uses the same layout as the constructor above, so ToInt64(n.ToGuid())
        // returns n for every long.
        byte[] bytes = value.ToByteArray();
        // A nonzero value anywhere in bytes 8–15 means the GUID was not built from a long.
        if (bytes[8..].Any(b => b != 0))
        {
            ThrowOverflowException(value);
        }

        return BinaryPrimitives.ReadInt64LittleEndian(bytes);

        [DoesNotReturn]
        static void ThrowOverflowException(Guid value, string target = nameof(Int64))
        {
            throw new OverflowException($"Cannot convert GUID '{value}' to {target} value.");
        }
    }

    /// <summary>
    /// Converts <see cref="TenantId"/> value to 64-bit signed integer value. This conversion is not possible
    /// for all <see cref="TenantId"/> values.
    /// </summary>
    /// <param name="value">The value to convert.</param>
    /// <exception cref="OverflowException">
    ///     <paramref name="value"/> is not a valid 64-bit signed integer representation.
    /// </exception>
    public static long ToInt64(this TenantId value) => value.Value.ToInt64();

    /// <summary>
    /// Converts <see cref="UserId"/> value to 64-bit signed integer value. This conversion is not possible
    /// for all <see cref="UserId"/> values.
    /// </summary>
    /// <param name="value">The value to convert.</param>
    /// <exception cref="OverflowException">
    ///     <paramref name="value"/> is not a valid 64-bit signed integer representation.
    /// </exception>
    public static long ToInt64(this UserId value) => value.Value.ToInt64();
}
