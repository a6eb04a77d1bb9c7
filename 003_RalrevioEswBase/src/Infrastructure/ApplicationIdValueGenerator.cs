/*
 * Supplies the current client application's Id as a generated value, resolving the service from a
 * new dependency-injection scope on each call so that scoped registrations can be used from this
 * long-lived object.
 */
using Ralrevio.Esw.Base.Services;
using Ralrevio.KORM;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;
using System;

namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// ApplicationId generator.
    /// </summary>
    public class ApplicationIdValueGenerator : IValueGenerator
    {
        private readonly IServiceProvider _serviceProvider;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="serviceProvider">Service provider.</param>
        public ApplicationIdValueGenerator(IServiceProvider serviceProvider)
        {
            _serviceProvider = Check.NotNull(serviceProvider, nameof(serviceProvider));
        }

        /// <inheritdoc />
        public object GetValue()
        {
            using (var scope = _serviceProvider.CreateScope())
            {
                // Id is read before the scope is disposed, so only the value leaves it; if the
                // service is not registered, GetService returns null and reading Id throws.
                return scope.ServiceProvider.GetService<IClientApplicationInfoService>().Id;
            }
        }
    }
}
