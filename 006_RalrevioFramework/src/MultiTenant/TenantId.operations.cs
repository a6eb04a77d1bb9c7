using System.Diagnostics.CodeAnalysis;
using System.Text.Json.Serialization;

namespace Ralrevio.Framework.Multitenant;

public readonly partial struct TenantId
{
    /// <summary>
    /// Returns the hash code for this instance.
    /// </summary>
    /// <returns>Hash code of the value of this <see cref="TenantId"/>.</returns>
    [SuppressMessage("Usage", "S2328:\"GetHashCode\" should not reference mutable fields", Justification = "Tenant id is readonly and cannot be mutable")]
    public override int GetHashCode() => Value.GetHashCode();

    /// <summary>
    /// Return a value indicating whether value <see cref="TenantId"/> a is same value <see cref="TenantId"/> b.
    /// </summary>
    /// <param name="a">Instance a.</param>
    /// <param name="b">Instance b.</param>
    /// <returns>True if two instances are the same; otherwise false.</returns>
    public static bool operator ==(TenantId a, TenantId b) => a.Equals(b);

    /// <summary>
    /// Return a value indicating whether value <see cref="TenantId"/> a is not same value <see cref="TenantId"/> b.
    /// </summary>
    /// <param name="a">Instance a.</param>
    /// <param name="b">Instance b.</param>
    /// <returns>False if two instances are the same; otherwise true.</returns>
    public static bool operator !=(TenantId a, TenantId b) => !(a == b);

    /// <summary>
    /// Converts this <see cref="TenantId"/> into its string representation.
    /// </summary>
    /// <returns>String representation of this <see cref="TenantId"/>.</returns>
    public override string ToString() => Value.ToString();

    /// <summary>
    /// Is this <see cref="TenantId"/> equal to <paramref name="obj"/>?
    /// </summary>
    /// <param name="obj">The other <see cref="object"/>.</param>
    /// <returns>
    /// <cref langword="true"/> when the <see cref="object"/> is equal,
    /// otherwise <cref langword="false"/>.
    /// </returns>
    public override bool Equals([NotNullWhen(true)] object? obj) =>
        obj != null &&
        obj is TenantId id &&
        Equals(id);

    /// <summary>
    /// Is this <see cref="TenantId"/> equal to <paramref name="other"/>?
    /// </summary>
    /// <param name="other">The other <see cref="TenantId"/>.</param>
    /// <returns>
    /// <cref langword="true"/> when the <see cref="TenantId"/> is equal,
    /// otherwise <cref langword="false"/>.
    /// </returns>
    public bool Equals(TenantId other) => Value.Equals(other.Value);

    /// <summary>
    /// Return new <see cref="TenantId"/> instance.
    /// </summary>
    /// <returns>New <see cref="TenantId"/>.</returns>
    public static TenantId New() => new(Guid.NewGuid());

    /// <summary>
    /// Compares the current instance with another object of the same type and
    /// returns an integer that indicates whether the current instance precedes,
    /// follows, or occurs in the same position in the sort order as the other object.
    /// </summary>
    /// <param name="other">An object to compare with this instance.</param>
    /// <returns>
    /// <para>
    /// * negative number (&lt;0): This precedes the other param in the sort order.
    /// </para>
    /// <para>
    /// * zero (0): This occurs in the same position in the sort order as the other param.
    /// </para>
    /// <para>
    /// * positive number (>0): This follows the other param or the other param is  null.  
    /// </para>
    /// </returns>
    public int CompareTo(TenantId other) => Value.CompareTo(other.Value);

    /// <summary>
    /// Formats the value of the current <see cref="TenantId"/> instance
    /// using the specified format and provider.
    /// </summary>
    /// <param name="format">A standard or custom numeric format string.</param>
    /// <param name="formatProvider">A provider to use when formatting value.</param>
    /// <returns>
    /// A string representation of the value of the current instance as specified by
    /// <paramref name="format" /> and <paramref name="formatProvider" />.
    /// </returns>
    public string ToString(string? format, IFormatProvider? formatProvider) =>
        Value.ToString(format, formatProvider);

    /// <summary>
    /// Converts <see cref="TenantId"/> to its <see cref="Guid"/> value.
    /// </summary>
    /// <param name="id">Tenant id.</param>
    public static explicit operator Guid(TenantId id) => id.Value;

    /// <summary>
    /// Converts <see cref="Guid"/> to <see cref="TenantId"/>.
    /// </summary>
    /// <param name="value">Value, which identify <see cref="TenantId"/>.</param>
    public static explicit operator TenantId(Guid value) => new(value);
}
