using Ralrevio.AspNetCore.Exceptions;
using Ralrevio.Esw.Base.Properties;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base
{
    /// <summary>
    /// Provides static and generic methods to throw exceptions.
    /// </summary>
    public static class BaseThrowHelper
    {
        /// <summary>
        /// If <paramref name="resource"/> is null then throw <see cref="NotFoundException"/>.
        /// </summary>
        /// <typeparam name="T">Type of entity.</typeparam>
        /// <param name="resource">Entity.</param>
        /// <param name="resourceId">Entity id.</param>
        /// <exception cref="NotFoundException">Entity not found.</exception>
        public static void CheckAndThrowResourceNotFoundException<T>(T resource, long resourceId)
            where T : class
        {
            // Only null counts as not found; the message takes the generic type's short name, e.g.
            // "Invoice" with the id.
            if (resource == null)
            {
                ThrowResourceNotFoundException(typeof(T).Name, resourceId);
            }
        }

        /// <summary>
        /// Throws <see cref="NotFoundException"/> for resource by id.
        /// </summary>
        /// <param name="resourceName">Name of the resource.</param>
        /// <param name="resourceId">Resource id.</param>
        /// <exception cref="NotFoundException">Entity not found.</exception>
        public static void ThrowResourceNotFoundException(string resourceName, long resourceId)
        {
            // The message is built from a resource format with the resource name and id filled
            // into its placeholders.
            throw new NotFoundException(
                string.Format(Resources.Error_ResourceNotFound, resourceName, resourceId));
        }

        /// <summary>
        /// Throws <see cref="NotFoundException"/> for resources by ids.
        /// </summary>
        /// <param name="resourceName">Name of the resource.</param>
        /// <param name="resourceIds">Resource ids.</param>
        /// <exception cref="NotFoundException">Entities not found.</exception>
        public static void ThrowMultipleResourcesNotFoundException(string resourceName, IEnumerable<long> resourceIds)
        {
            // Ids are joined by commas without spaces, e.g. 1,2,3; an empty list gives an empty id
            // part.
            throw new NotFoundException(
                string.Format(Resources.Error_MultipleResourcesNotFound, resourceName, string.Join(',', resourceIds)));
        }

        /// <summary>
        /// Throws <see cref="ResourceIsForbiddenException"/> exception for given entity.
        /// </summary>
        /// <typeparam name="T">Type of the entity.</typeparam>
        /// <param name="resourceId">Resource id.</param>
        /// <param name="userId">User id.</param>
        /// <exception cref="ResourceIsForbiddenException">User has insufficient permissions to manipulate with entity.</exception>
        public static void ThrowResourceIsForbiddenException<T>(long resourceId, long userId)
            where T : class
        {
            // The message names the type, the resource id and the user id.
            throw new ResourceIsForbiddenException(
                string.Format(Resources.Error_ResourceIsForbidden, typeof(T).Name, resourceId, userId));
        }

        /// <summary>
        /// Throws <see cref="ResourceIsForbiddenException"/> exception for given entity.
        /// </summary>
        /// <typeparam name="T">Type of the entity.</typeparam>
        /// <param name="userId">User id.</param>
        /// <exception cref="ResourceIsForbiddenException">User has insufficient permissions to manipulate with entity.</exception>
        public static void ThrowCreateResourceIsForbiddenException<T>(long userId)
            where T : class
        {
            // No resource id exists yet, so only the type and user id go into the message.
            throw new ResourceIsForbiddenException(
                string.Format(Resources.Error_ResourceCreateIsForbidden, typeof(T).Name, userId));
        }
    }
}
