/*
 * Lets callers test whether a FileCloudException carries an HTTP 404 Not Found status.
 */
using Ralrevio.FileCloud.Client.Exceptions;
using System.Net;

namespace Ralrevio.FileCloud.Client.Extensions
{
    public static class FileCloudExceptionExtensions
    {
        public static bool IsNotFound(this FileCloudException ex) => ex.StatusCode == HttpStatusCode.NotFound;
    }
}
