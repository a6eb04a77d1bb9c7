using Ralrevio.Esw.Base.Domain.Permissions;
using Ralrevio.Esw.Base.Providers.Permissions;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Utils;
using MediatR;
using Mapster;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Pipelines
{
    /// <summary>
    /// Mediatr pipeline behavior, which adds permissions for requests.
    /// </summary>
    /// <typeparam name="TRequest">Type of the request.</typeparam>
    /// <typeparam name="TResponse">Type of the response.</typeparam>
    /// <seealso cref="MediatR.IPipelineBehavior{TRequest, TResponse}" />
    public class PermissionsPipelineBehaviour<TRequest, TResponse> : IPipelineBehavior<TRequest, TResponse>
      where TRequest : IPermissionsRequest
    {
        private readonly IPermissionResourcePathProvider _resourcePathProvider;
        private readonly IPermissionsProvider _permissionsProvider;
        private readonly IActiveUserInfoService _activeUserInfo;

        /// <summary>
        /// Initializes a new instance of the <see cref="PermissionsPipelineBehaviour{TRequest, TResponse}"/> class.
        /// </summary>
        /// <param name="resourcePathProvider">Resource path provider.</param>
        /// <param name="permissionsProvider">Permissions provider.</param>
        /// <param name="activeUserInfo">Active user info.</param>
        /// <exception cref="System.ArgumentNullException">
        /// resourcePathProvider
        /// or
        /// permissionsProvider
        /// or
        /// activeUserInfo
        /// </exception>
        public PermissionsPipelineBehaviour(
            IPermissionResourcePathProvider resourcePathProvider,
            IPermissionsProvider permissionsProvider,
            IActiveUserInfoService activeUserInfo)
        {
            _resourcePathProvider = Check.NotNull(resourcePathProvider, nameof(resourcePathProvider));
            _permissionsProvider = Check.NotNull(permissionsProvider, nameof(permissionsProvider));
            _activeUserInfo = Check.NotNull(activeUserInfo, nameof(activeUserInfo));
        }
        /// <summary>
        /// Handle request.
        /// </summary>
        /// <param name="request">request</param>
        /// <param name="cancellationToken"><see cref="CancellationToken"/></param>
        /// <param name="next">Next handler in the pipeline.</param>
        /// <returns>Response of the request</returns>
        public async Task<TResponse> Handle(TRequest request, CancellationToken cancellationToken, RequestHandlerDelegate<TResponse> next)
        {
            request.Permissions = await GetResourcePermissions(request);

            var response = await next();

            if (response is IEnumerable<IPermissionsResponse> p)
            {
                return SetResponsePermissions(p, request.Permissions).Adapt<TResponse>();
            }
            if (response is IPermissionsResponse o)
            {
                o.Permissions = GetResponseItemPermission(o, request.Permissions);
                return (TResponse)o;
            }

            return response;
        }

        private IEnumerable<object> SetResponsePermissions(IEnumerable<object> response, IEnumerable<Permission> permissions)
        {
            foreach (dynamic item in response)
            {
                item.Permissions = GetResponseItemPermission(item, permissions);

                yield return item;
            }
        }

        private IEnumerable<IPermissionsResponse.Permission> GetResponseItemPermission(IPermissionsResponse response, IEnumerable<Permission> permissions)
        {
            return permissions.Adapt<IEnumerable<IPermissionsResponse.Permission>>();
        }

        private async Task<IEnumerable<Permission>> GetResourcePermissions(TRequest request)
        {
            var resourcePath = _resourcePathProvider.GetResourcePath(request);

            return await _permissionsProvider.GetPermissionsAsync(resourcePath, _activeUserInfo.UserId);
        }
    }
}
