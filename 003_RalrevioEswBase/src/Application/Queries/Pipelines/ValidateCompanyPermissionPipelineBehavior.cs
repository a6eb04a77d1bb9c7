using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Application.Queries.Pipelines;
using Ralrevio.Esw.Base.Services;
using Ralrevio.Utils;
using MediatR;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Application.Queries.Pipelines
{
    /// <summary>
    /// Pipeline behavior that is used for validating user company prmission (via company Id) for specific company sub resource query results. <para/>
    /// Where command and query are TEnt objects, respectively it is <see cref="ICompanySubResource"/> object
    /// </summary>
    /// <typeparam name="TRequest">Type of query.</typeparam>
    /// <typeparam name="TResponse">Type of query.</typeparam>
    public class ValidateCompanyPermissionPipelineBehavior<TRequest, TResponse>
        : IPipelineBehavior<TRequest, TResponse>
        where TRequest : ICompanySubResourceQuery
        where TResponse : class, ICompanySubResourceQueryResult
    {
        private readonly IActiveUserInfoService _userInfo;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="userInfo">Info about active user.</param>
        public ValidateCompanyPermissionPipelineBehavior(IActiveUserInfoService userInfo) => _userInfo = Check.NotNull(userInfo, nameof(userInfo));

        /// <inheritdoc />
        public async Task<TResponse> Handle(TRequest request, CancellationToken cancellationToken, RequestHandlerDelegate<TResponse> next)
        {
            // The check runs after the handler, so the query always executes even when access is
            // later denied.
            var response = await next().ConfigureAwait(false);

            // A null response ends in not found before the company check.
            BaseThrowHelper.CheckAndThrowResourceNotFoundException(response, request.Id);

            // A record from another company raises forbidden rather than not found, and the
            // message includes the requested ID and the user.
            if (response.CompanyId != _userInfo.CompanyId)
            {
                throw new ResourceIsForbiddenException(string.Format(Esw.Base.Properties.Resources.Error_ResourceIsForbidden,
                    request.Id.ToString(), _userInfo.UserId, _userInfo.CompanyId));
            }
            return response;
        }
    }
}
