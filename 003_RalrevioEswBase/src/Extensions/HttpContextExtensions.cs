using Ralrevio.AspNetCore.Authorization;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Esw.Base.Exceptions;
using Ralrevio.Licenses.Types;
using Microsoft.AspNetCore.Http;
using System.Security.Claims;
using System.Text.Json;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extension methods for HttpContext.
    /// </summary>
    public static class HttpContextExtensions
    {
        /// <summary>
        /// Adds claim to identity.
        /// </summary>
        /// <param name="httpContext"><see cref="HttpContext"/>.</param>
        /// <param name="type">Claim type.</param>
        /// <param name="value">Claim value.</param>
        public static void AddClaim(this HttpContext httpContext, string type, string value)
        {
            // Claims are added only to an authenticated ClaimsIdentity. Any other identity is left
            // unchanged.
            if (httpContext.User.Identity.IsAuthenticated)
            {
                (httpContext.User.Identity as ClaimsIdentity)?.AddClaim(new Claim(type, value));
            }
        }

        /// <summary>
        /// Returns document info from currently executed hash.
        /// </summary>
        /// <param name="httpContext">
        /// <para xml:lang="en">
        /// <see cref="HttpContext"/>.
        /// </para>
        /// <para xml:lang="sk">
        /// <see cref="HttpContext"/>.
        /// </para>
        /// </param>
        /// <returns>
        /// <para xml:lang="en">
        /// <see cref="HashDocumentInfo"/>.
        /// </para>
        /// <para xml:lang="sk">
        /// <see cref="HashDocumentInfo"/>.
        /// </para>
        /// </returns>
        public static HashDocumentInfo GetDocumentInfoFromHash(this HttpContext httpContext)
        {
            var user = httpContext.User;

            // A missing or unparsable claim leaves the value at 0, and the check below catches
            // that.
            long.TryParse(user.GetValueFromUserClaims("SourceDocumentId"), out long documentId);
            long.TryParse(user.GetValueFromUserClaims("SourceCompanyId"), out long companyId);
            System.Enum.TryParse(user.GetValueFromUserClaims("SourceDocumentType"), out DocumentType documentType);

            var documentInfo = new HashDocumentInfo()
            {
                CompanyId = companyId,
                DocumentId = documentId,
                DocumentType = documentType
            };

            // All three values must be non-zero. A document type value of 0 counts as missing.
            if (documentInfo.CompanyId == 0 || documentInfo.DocumentId == 0 || documentInfo.DocumentType == 0)
            {
                throw new HashArgumentException($"Missing hash arguments for HashDocumentInfo: ${JsonSerializer.Serialize(documentInfo)}");
            }

            return documentInfo;
        }

        /// <summary>
        ///  Get applicaiton type from http context.
        /// </summary>
        /// <param name="httpContext">
        /// <para xml:lang="en">
        /// <see cref="HttpContext"/>.
        /// </para>
        /// <para xml:lang="sk">
        /// <see cref="HttpContext"/>.
        /// </para>
        /// </param>
        ///  <returns>
        /// <para xml:lang="en">
        /// Application type.
        /// </para>
        /// <para xml:lang="sk">
        /// Typ aplikacie.
        /// </para>
        /// </returns>
        public static Product GetApplicationType(this HttpContext httpContext) =>
             int.TryParse(httpContext.Request.Headers["ApplicationType"], out var applicationType) ?
                (Product)applicationType : Product.non_specific;

        /// <summary>
        /// Get license clearance from http context.
        /// </summary>
        /// <param name="httpContext"><see cref="HttpContext"/></param>
        public static string GetLicenseClearance(this HttpContext httpContext) => httpContext.Request.Headers["LicenseClearance"];
    }
}
