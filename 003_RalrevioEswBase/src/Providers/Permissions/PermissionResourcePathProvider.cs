using Ralrevio.Esw.Base.Config;
using Ralrevio.Esw.Base.Domain.Permissions;
using Ralrevio.Utils;

namespace Ralrevio.Esw.Base.Providers.Permissions
{
    /// <summary>
    /// Provider, which provide permission resource path.
    /// </summary>
    public class PermissionResourcePathProvider : IPermissionResourcePathProvider
    {
        private readonly PermissionsOptions _options;

        /// <summary>
        /// Initializes a new instance of the <see cref="PermissionResourcePathProvider"/> class.
        /// </summary>
        /// <param name="options">Options, with resource path.</param>
        /// <exception cref="System.ArgumentNullException">options.</exception>
        public PermissionResourcePathProvider(PermissionsOptions options)
        {
            _options = Check.NotNull(options, nameof(options));
        }
        /// <summary>
        /// Gets the resource path.
        /// </summary>
        /// <typeparam name="TRequest">The type of the request.</typeparam>
        /// <param name="request">The request.</param>
        public string GetResourcePath<TRequest>(TRequest request)
            where TRequest : IPermissionsRequest
        {
            return _options.ResourcePath;
        }
    }
}
