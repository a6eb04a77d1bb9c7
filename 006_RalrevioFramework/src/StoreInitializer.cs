using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Hosting;
using Microsoft.Extensions.Logging;

namespace Ralrevio.Framework
{
    /// <summary>
    /// Background service that executes registered store initializers
    /// (<see cref="IStoreInitializer"/>) at application startup.
    /// </summary>
    internal class StoreInitializer : IHostedService
    {
        private readonly IServiceScopeFactory _scopeFactory;

        /// <summary>
        /// Initializes a new instance of the <see cref="StoreInitializer"/> class.
        /// </summary>
        /// <param name="scopeFactory">Service scope factory (from DI).</param>
        public StoreInitializer(IServiceScopeFactory scopeFactory) => _scopeFactory = scopeFactory;

        /// <inheritdoc />
        public async Task StartAsync(CancellationToken cancellationToken)
        {
            using var scope = _scopeFactory.CreateScope();
            var initializers = scope.ServiceProvider.GetServices<IStoreInitializer>();
            ILogger<StoreInitializer> logger = scope.ServiceProvider.GetRequiredService<ILogger<StoreInitializer>>();

            foreach (var initializer in initializers)
            {
                logger.LogInformation("Starting store initializer '{StoreInitializerType}'.", initializer.GetType().FullName);
                await initializer.InitializeAsync(cancellationToken);
                logger.LogInformation("Finished store initializer '{StoreInitializerType}'.", initializer.GetType().FullName);
            }
        }

        /// <inheritdoc />
        public Task StopAsync(CancellationToken cancellationToken) => Task.CompletedTask;
    }
}
