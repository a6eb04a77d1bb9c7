/*
 * A closed set of employment types, each pairing a short code with a localized display name. The
 * static constructor creates the five instances and then indexes them by code. Lookups by code,
 * validity checks and comparisons against strings all match the code with ordinal case-insensitive
 * comparison. For example, "hpp", "HPP" and "Hpp" all resolve to Hpp.
 */
namespace Ralrevio.Payrolls.Modules.QuestionForms
{
	using Ralrevio.Payrolls.Properties;
    using System.Collections;
    using System.Collections.Generic;
    using System.Reflection;

    /// <summary>
    /// Typ zamestnania.
    /// </summary>
    public class EmploymentType
    {
        private static readonly Dictionary<string, EmploymentType> _allTypes;

        static EmploymentType()
        {
            // The five properties must be assigned before CreateCodeList runs. The list reads them
            // back through reflection, so a null property would throw at value.Code.
            Hpp = new EmploymentType("HPP", Resources.Employment_HppName);
            Dpc = new EmploymentType("DPC", Resources.Employment_DpcName);
            Dpcs = new EmploymentType("DPCS", Resources.Employment_DpcsName);
            Dvp = new EmploymentType("DVP", Resources.Employment_DvpName);
            Dbps = new EmploymentType("DBPS", Resources.Employment_DbpsName);

            _allTypes = CreateCodeList();
        }

        /// <summary>
        /// Builds the code list from every public static property whose type is EmploymentType. A
        /// newly added type only has to be such a property and be set in the static constructor to
        /// become known to Codes, AllTypes and the lookups.
        /// </summary>
        private static Dictionary<string, EmploymentType> CreateCodeList()
        {
            // Ignoring case here keeps dictionary lookups consistent with the == operators below.
            Dictionary<string, EmploymentType> result = new(StringComparer.OrdinalIgnoreCase);

            foreach (var prop in typeof(EmploymentType).GetProperties(BindingFlags.Public | BindingFlags.Static))
            {
                // This filter excludes Codes and AllTypes, which are also public static properties
                // but have a different type.
                if (prop.PropertyType == typeof(EmploymentType))
                {
                    var value = (EmploymentType)prop.GetValue(null)!;
                    // Add throws on a duplicate code, so two properties whose codes differ only in
                    // case would make type initialization fail.
                    result.Add(value.Code, value);
                }
            }

            return result;
        }

        /// <summary>
        /// Všetky <c cref="Code">kódy</c>.
        /// </summary>
        public static IEnumerable<string> Codes => _allTypes.Keys;

        /// <summary>
        /// Všetky typy zamestnania.
        /// </summary>
        public static IEnumerable<EmploymentType> AllTypes => _allTypes.Values;

        /// <summary>
        /// Je platný kód?
        /// </summary>
        /// <param name="code">Kód zamestnania.</param>
        /// <returns></returns>
        public static bool IsValidCode(string? code) => code != null && _allTypes.ContainsKey(code);

        /// <summary>
        /// Vráti <see cref="EmploymentType"/> podľa <c cref="Code">kódu</c>.
        /// </summary>
        /// <param name="code"><c cref="Code">Kód</c> zamestnania.</param>
        /// <returns></returns>
        public static EmploymentType? GetEmploymentByCode(string? code)
        {
            // The null check is needed because Dictionary throws on a null key. Unknown or null
            // codes return null instead.
            if (code != null && _allTypes.TryGetValue(code, out var result))
            {
                return result;
            }

            return null;
        }

        /// <summary>
        /// Hlavný pracovný pomer.
        /// </summary>
        public static EmploymentType Hpp { get; }

        /// <summary>
        /// Dohoda o pracovnej činnosti.
        /// </summary>
        public static EmploymentType Dpc { get; }

        /// <summary>
        /// Dohoda o pracovnej činnosti pre seniora.
        /// </summary>
        public static EmploymentType Dpcs { get; }

        /// <summary>
        /// Dohoda o vykonaní práce.
        /// </summary>
        public static EmploymentType Dvp { get; }

        /// <summary>
        /// Dohoda o brigádnickej práci.
        /// </summary>
        public static EmploymentType Dbps { get; }

        /// <summary>
        /// The constructor is private, so the only instances are the ones created in the static
        /// constructor.
        /// </summary>
        private EmploymentType(string code, string name)
        {
            Code = code;
            Name = name;
        }

        /// <summary>
        /// Kód typu zamestnania.
        /// </summary>
        public string Code { get; }

        /// <summary>
        /// Názov typu zamestnania.
        /// </summary>
        public string Name { get; }

        #region Equality

        public static bool operator ==(string? left, EmploymentType right)
        {
            // A null EmploymentType equals only a null string. Otherwise the code is compared
            // ignoring case, so "dvp" == Dvp is true.
            return right is null ? left is null : right.Code.Equals(left, StringComparison.OrdinalIgnoreCase);
        }

        public static bool operator !=(string? left, EmploymentType right)
        {
            return !(left == right);
        }

        public static bool operator ==(EmploymentType left, string? right)
        {
            return left is null ? right is null : left.Code.Equals(right, StringComparison.OrdinalIgnoreCase);
        }

        public static bool operator !=(EmploymentType left, string? right)
        {
            return !(left == right);
        }

        public override bool Equals(object? obj)
        {
            if (obj is string str)
            {
                return this == str;
            }

            // For any argument that is not a string, this falls back to reference equality.
            return base.Equals(obj);
        }

        public override int GetHashCode()
        {
            return Code.GetHashCode();
        }

        #endregion
    }
}
