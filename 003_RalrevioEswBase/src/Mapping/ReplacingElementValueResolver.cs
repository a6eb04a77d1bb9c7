/*
 * Fills one ChangingProperty destination member from a ReplacingElement, wrapping the source
 * property's value only when that property's name appears in the element's changed Columns.
 */
using AutoMapper;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Contracts.PropertiesChange;
using Ralrevio.Utils;
using System;
using System.Linq;
using System.Reflection;

namespace Ralrevio.Esw.Base.Mapping
{
    internal class ReplacingElementValueResolver<TSource, TDestination> : IValueResolver<ReplacingElement<TSource>, TDestination, object>
    {
        private readonly PropertyInfo _propertyInfo;
        private readonly Type _destType;

        public ReplacingElementValueResolver(PropertyInfo propertyInfo)
        {
            _propertyInfo = Check.NotNull(propertyInfo, nameof(propertyInfo));
            // The closed type is built once per resolver; for example, a decimal property gives
            // ChangingProperty<decimal>.
            _destType = typeof(ChangingProperty<>).MakeGenericType(propertyInfo.PropertyType);
        }

        /// <summary>
        /// Unchanged properties get a parameterless instance and changed ones get a one-argument
        /// instance, so ChangingProperty needs both constructors.
        /// </summary>
        public object Resolve(ReplacingElement<TSource> source, TDestination destination, object destMember, ResolutionContext context) =>
            source.Columns.Contains(_propertyInfo.Name) ?
                Activator.CreateInstance(_destType, _propertyInfo.GetValue(source.Element)) :
                Activator.CreateInstance(_destType);

    }
}
