using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace System.Reflection
{
    /// <summary>
    /// Type extensions.
    /// </summary>
    public static class TypeExtensions
    {
        /// <summary>
        /// Returns public properties of source type. Works great for interfaces.
        /// </summary>
        /// <param name="type"></param>
        /// <returns></returns>
        public static IEnumerable<PropertyInfo> GetPublicProperties(this Type type)
        {
            // Interfaces do not inherit members in reflection, so for an interface the properties
            // of every base interface are gathered as well; a class already reports inherited
            // public properties.
            if (!type.IsInterface)
            {
                return type.GetProperties(BindingFlags.Public | BindingFlags.Instance);
            }

            // A property declared again on several interfaces appears once per interface, so
            // duplicates are possible.
            return new[] { type }
                .Concat(type.GetInterfaces())
                .SelectMany(i => i.GetProperties(BindingFlags.Public | BindingFlags.Instance));
        }
    }
}
