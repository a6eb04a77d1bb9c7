/*
 * Carries the user id that export storage paths append as a folder.
 */
namespace Ralrevio.Tasks.Application.Services
{
    public class ExportPathSegment
    {
        public long UserId;
    }
}
