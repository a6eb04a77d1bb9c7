/*
 * Extends the base path generator's URL with a users folder followed by the user's id.
 */
using Flurl;
using Ralrevio.Esw.Base.Services;

namespace Ralrevio.Tasks.Application.Services
{
    public class ExportRalrevioStoragePathService : PathGeneratorServiceBase<ExportPathSegment>
    {
        private const string UserIdFolderName = "users";

        protected override Url AddAdditionalPathSegments(Url url, ExportPathSegment pathSegments)
        {
            // For UserId 42, this appends the segments users and 42 to the URL.
            return url.AppendPathSegments(UserIdFolderName, pathSegments.UserId);
        }
    }
}
