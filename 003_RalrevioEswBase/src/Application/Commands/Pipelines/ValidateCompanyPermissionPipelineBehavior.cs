/*
 * MediatR pipeline step for company sub-resource commands that runs before the command handler. It
 * loads the target row from the table named by the provider, reading only its Id and CompanyId,
 * plus IsDeleted when the command supports soft delete. The step raises a not-found error when the
 * row is missing or soft-deleted, and a forbidden error when the row belongs to another company
 * than the active user's. Only when these checks pass does the next delegate run.
 */
using Ralrevio.Esw.Base.Application.Services;
using Ralrevio.Esw.Base.Services;
using Ralrevio.KORM;
using Ralrevio.KORM.Query;
using Ralrevio.Utils;
using MediatR;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Commands.Pipelines
{
    /// <summary>
    /// MediatR pipeline behavior that validates whether <see cref="IActiveUserInfoService.CompanyId"/>
    /// has access to requested resource. If active user's <see cref="IActiveUserInfoService.CompanyId"/>
    /// is different then exception is throw.
    /// </summary>
    /// <typeparam name="TRequest">Type of command.
    /// <see cref="IRequest{TResponse}"/></typeparam>
    /// <typeparam name="TResponse">Type of response.</typeparam>
    public class ValidateCompanyPermissionPipelineBehavior<TRequest, TResponse> : IPipelineBehavior<TRequest, TResponse>
        where TRequest : ICompanySubResourceCommand
    {
        /// <summary>
        /// Minimal projection of a row: the checks need only its key and owning company.
        /// </summary>
        internal interface ICompanySubResource
        {
            long Id { get; set; }
            long CompanyId { get; set; }
        }

        internal class CompanySubResource : ICompanySubResource
        {
            public long Id { get; set; }
            public long CompanyId { get; set; }
        }

        /// <summary>
        /// Row shape used for tables with soft delete, adding the IsDeleted flag that the not-found
        /// check reads.
        /// </summary>
        internal class CompanySoftDeletableSubResource : CompanySubResource
        {
            public bool IsDeleted { get; set; }
        }

        private readonly IDatabase _database;
        private readonly IActiveUserInfoService _userInfo;
        /// <summary>
        /// Resolves the table to query for each command, so one behavior can serve many resource
        /// tables.
        /// </summary>
        private readonly IDbObjectNameProvider _tableNameProvider;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="database">Database.</param>
        /// <param name="userInfo">Active user informations.</param>
        /// <param name="tableNameProvider">Provides name of resource.</param>
        public ValidateCompanyPermissionPipelineBehavior(
            IDatabase database,
            IActiveUserInfoService userInfo,
            IDbObjectNameProvider tableNameProvider)
        {
            _database = Check.NotNull(database, nameof(database));
            _userInfo = Check.NotNull(userInfo, nameof(userInfo));
            _tableNameProvider = Check.NotNull(tableNameProvider, nameof(tableNameProvider));
        }

        /// <summary>
        /// Validate whether <see cref="IActiveUserInfoService.CompanyId"/> has access to resource.
        /// </summary>
        /// <param name="request">Command.</param>
        /// <param name="cancellationToken">Cancellation token.</param>
        /// <param name="next">Delegate next pipeline.</param>
        public async Task<TResponse> Handle(TRequest request, CancellationToken cancellationToken, RequestHandlerDelegate<TResponse> next)
        {
            // The row type chosen here depends on SoftDeleteSupported, which the soft-delete check
            // later relies on for its cast.
            ICompanySubResource resource = GetResource(request);

            // Must run before the soft-delete and company checks, because both read members of
            // resource, which is null when no row matched.
            BaseThrowHelper.CheckAndThrowResourceNotFoundException(resource, request.Id);
            // A soft-deleted row is treated as missing. For example, with SoftDeleteSupported true
            // and IsDeleted true, the request fails as not found even though the row exists.
            CheckAndThrowNotFoundExceptionForSoftDelete(request, resource);
            // For example, a row with CompanyId 5 requested by a user whose CompanyId is 7 is
            // forbidden.
            if (resource.CompanyId != _userInfo.CompanyId)
            {
                BaseThrowHelper.ThrowResourceIsForbiddenException<CompanySubResource>(request.Id, _userInfo.UserId);
            }

            // Reached only after all three checks pass, so the command handler never sees another
            // company's resource.
            return await next().ConfigureAwait(false);
        }

        private static void CheckAndThrowNotFoundExceptionForSoftDelete(TRequest request, ICompanySubResource resource)
        {
            // The && short-circuits, so the cast runs only when SoftDeleteSupported is true, which
            // is exactly when GetResource built a CompanySoftDeletableSubResource.
            if (request.SoftDeleteSupported && ((CompanySoftDeletableSubResource)resource).IsDeleted)
            {
                BaseThrowHelper.ThrowResourceNotFoundException(nameof(ICompanySubResource), resource.Id);
            }
        }

        private ICompanySubResource GetResource(TRequest request)
        {
            if (!request.SoftDeleteSupported)
            {
                return GetResourceById<CompanySubResource>(request);
            }

            return GetResourceById<CompanySoftDeletableSubResource>(request);
        }

        private ICompanySubResource GetResourceById<TResource>(TRequest request) where TResource : ICompanySubResource
        {
            // FirstOrDefault yields null when no row in the resolved table has the requested Id.
            return _database.Query<TResource>()
                .From(_tableNameProvider.GetTableNameForCommand(request))
                .FirstOrDefault(x => x.Id == request.Id);
        }
    }
}
