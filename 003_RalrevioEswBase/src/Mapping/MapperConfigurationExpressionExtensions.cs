/*
 * Builds two AutoMapper maps for a notification message, one from a ReplacingElement wrapper and
 * one from the bare source type, and configures the wrapper map member by member for each source
 * property whose name matches a destination property.
 */
using AutoMapper;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Contracts.PropertiesChange;
using System.Linq;
using System.Reflection;

namespace Ralrevio.Esw.Base.Mapping
{
    public static class MapperConfigurationExpressionExtensions
    {
        public static IProfileExpression CreateMapForNotificationMessage<TSource, TDestination>(
            this IProfileExpression cfg) where TDestination : IPropertiesChangeMessage
        {
            // Only the wrapper map gets per-member rules; the plain map relies on AutoMapper's
            // default name matching.
            var mappingExpr = cfg.CreateMap<ReplacingElement<TSource>, TDestination>();
            cfg.CreateMap<TSource, TDestination>();

            var type = typeof(TSource);
            var changingPropertyType = typeof(ChangingProperty<>);
            // Destination properties are indexed by name, and ToDictionary throws if the same name
            // appears twice.
            var destProperties =
                typeof(TDestination).GetPublicProperties().ToDictionary(p => p.Name, p => p);

            // Source properties without a destination property of the same name get no explicit
            // rule.
            foreach (var property in type.GetProperties(BindingFlags.Instance | BindingFlags.Public))
            {
                if (destProperties.ContainsKey(property.Name))
                {
                    var destPropertyInfo = destProperties[property.Name];
                    var destPropertyType = destPropertyInfo.PropertyType;
                    // A ChangingProperty destination gets a resolver that records whether the
                    // column changed; any other destination copies the raw value from Element.
                    if (destPropertyType.IsGenericType &&
                        destPropertyType.GetGenericTypeDefinition() == changingPropertyType)
                    {
                        mappingExpr.ForMember(property.Name, opt =>
                                opt.MapFrom(new ReplacingElementValueResolver<TSource, TDestination>(property)));
                    }
                    else
                    {
                        // The lambda captures the foreach variable, and C# gives each iteration
                        // its own copy, so each member reads its own property.
                        mappingExpr.ForMember(property.Name, opt =>
                            opt.MapFrom(src => property.GetValue(src.Element)));
                    }

                }
            }

            return cfg;
        }
    }
}
