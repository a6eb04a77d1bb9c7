using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Application.Queries.Pipelines;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Utils;
using MediatR;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Queries.Pipelines
{
    /// <summary>
    /// Pipeline behavior that is used for validating user company prmission (via company Id) for multiple specific company sub resource query results. <para/>
    /// Where command and query are TEnt objects, respectively it is <see cref="ICompanySubResource"/> object.
    /// </summary>
    /// <typeparam name="TRequest">Type of query.</typeparam>
    /// <typeparam name="TResponse">Type of query.</typeparam>
    public class ValidateCompanyPermissionPipelineBehaviorMultipleResource<TRequest, TResponse>
        : IPipelineBehavior<TRequest, IEnumerable<TResponse>>
        where TRequest : ICompanyMultipleSubResourceQuery
        where TResponse : class, ICompanySubResourceQueryResult
    {
        private readonly IActiveUserInfoService _userInfo;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="userInfo">Info about active user.</param>
        public ValidateCompanyPermissionPipelineBehaviorMultipleResource(IActiveUserInfoService userInfo) => _userInfo = Check.NotNull(userInfo, nameof(userInfo));

        /// <inheritdoc />
        public async Task<IEnumerable<TResponse>> Handle(TRequest request, CancellationToken cancellationToken, RequestHandlerDelegate<IEnumerable<TResponse>> next)
        {
            var responses = await next().ConfigureAwait(false);

            // IDs asked for but not returned are reported together; duplicate IDs in the request
            // count only once.
            var ids = request.Ids.Except(responses.Select(res => res.Id));
            if (ids.Any())
            {
                BaseThrowHelper.ThrowMultipleResourcesNotFoundException(typeof(TResponse).Name, ids);
            }

            // The first record from another company stops the check with forbidden, and nothing is
            // returned.
            responses.ForEach(CheckResultCompanyPermission);

            return responses;
        }

        private void CheckResultCompanyPermission(TResponse result)
        {
            if (result.CompanyId != _userInfo.CompanyId)
            {
                throw new ResourceIsForbiddenException(string.Format(Esw.Base.Properties.Resources.Error_ResourceIsForbidden,
                    result.Id.ToString(), _userInfo.UserId, _userInfo.CompanyId));
            }
        }
    }
}
