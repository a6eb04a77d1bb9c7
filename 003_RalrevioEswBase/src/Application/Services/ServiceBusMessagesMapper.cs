/*
 * Pairs domain element types with service bus message types and adds an AutoMapper map for each
 * pair to a private profile. BuildAutoMapper appends that profile and registers AutoMapper, so it
 * must run after all registrations. GetMappedType reads the pairs, and GetProperties caches each
 * message type's public property names.
 */
using AutoMapper;
using Ralrevio.Esw.Base.Exceptions;
using Ralrevio.Esw.Base.Mapping;
using Ralrevio.Esw.Base.PropertiesChange;
using Ralrevio.Esw.Contracts.PropertiesChange;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Register service bus messages mapping.
    /// </summary> 
    public class ServiceBusMessagesMapper
    {
        private readonly IServiceCollection _services;
        /// <summary>
        /// Registering the same source type twice throws from Dictionary.Add.
        /// </summary>
        private readonly Dictionary<Type, Type> _serviceBusMessagesMapping = new Dictionary<Type, Type>();
        private readonly ConcurrentDictionary<Type, IEnumerable<string>> _properties = new ConcurrentDictionary<Type, IEnumerable<string>>();

        private readonly MappingProfile _profile
            = new MappingProfile();

        /// <summary>
        /// This constructor leaves _services null; only the internal constructor supplies the
        /// collection that BuildAutoMapper uses.
        /// </summary>
        public ServiceBusMessagesMapper()
        {
        }

        internal ServiceBusMessagesMapper(IServiceCollection services)
        {
            _services = Check.NotNull(services, nameof(services));
        }

        /// <summary>
        /// Register mapping.
        /// </summary>
        /// <typeparam name="TSource">Element from domain.</typeparam>
        /// <typeparam name="TDestination">Service bus message.</typeparam>
        public void RegisterServiceBusMessageMapping<TSource, TDestination>() where TDestination : IPropertiesChangeMessage
        {
            _serviceBusMessagesMapping.Add(typeof(TSource), typeof(TDestination));
            _profile.CreateMapForNotificationMessage<TSource, TDestination>();
        }

        internal void BuildAutoMapper(IList<Profile> profiles)
        {
            profiles.Add(_profile);
            // AutoMapper also scans the assembly that called this method for further profiles.
            _services.AddAutoMapper(cfg => cfg.AddProfiles(profiles), Assembly.GetCallingAssembly());
        }

        internal Type GetMappedType(Type sourceType)
        {
            if (_serviceBusMessagesMapping.TryGetValue(sourceType, out var destinationType))
            {
                return destinationType;
            }
            else
            {
                // An unregistered source type ends in ServiceBusMessageMappingException instead of
                // a null type.
                throw new ServiceBusMessageMappingException(sourceType);
            }
        }

        internal IEnumerable<string> GetProperties(Type sourceType)
        {
            // The value argument is evaluated before GetOrAdd, so GetMappedType runs on every
            // call, even on a cache hit, and unregistered types throw first.
            return _properties.GetOrAdd(sourceType, GetMappedType(sourceType).GetPublicProperties().Select(p => p.Name).ToList());
        }

        private class MappingProfile : Profile
        {
            public MappingProfile()
            {
            }
        }
    }
}
