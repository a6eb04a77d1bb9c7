/*
 * Supplies the active user's company id as a generated value, opening a new dependency-injection
 * scope on each call so that scoped services can be resolved from this long-lived generator.
 */
using System;
using Ralrevio.Esw.Base.Services;
using Ralrevio.KORM;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Esw.Base.Infrastructure
{
    /// <summary>
    /// CompanyId generator.
    /// </summary>
    public class CompanyIdValueGenerator : IValueGenerator
    {
        private readonly IServiceProvider _serviceProvider;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="serviceProvider">Service provider.</param>
        public CompanyIdValueGenerator(IServiceProvider serviceProvider)
        {
            _serviceProvider = Check.NotNull(serviceProvider, nameof(serviceProvider));
        }

        /// <inheritdoc />
        public object GetValue()
        {
            using (var scope = _serviceProvider.CreateScope())
            {
                // The value is read inside the scope and returned after disposal; if the service
                // is not registered, GetService returns null and this line throws.
                return scope.ServiceProvider.GetService<IActiveUserInfoService>().CompanyId;
            }
        }
    }
}
