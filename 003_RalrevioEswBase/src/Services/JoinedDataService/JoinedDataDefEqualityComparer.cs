/*
 * Treats two join definitions as equal when service name, service path name and value key all
 * match, so duplicates collapse in hash sets and dictionaries.
 */
using System.Diagnostics.CodeAnalysis;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Services.JoinedDataService
{
    /// <summary>
    /// Provides logic for equality between two <see cref="IJoinedDataService.JoinedDataDef"/>.
    /// </summary>
    /// <seealso cref="IEqualityComparer{T}" />
    public class JoinedDataDefEqualityComparer : IEqualityComparer<IJoinedDataService.JoinedDataDef>
    {
        /// <inheritdoc/>
        public bool Equals([AllowNull] IJoinedDataService.JoinedDataDef x, [AllowNull] IJoinedDataService.JoinedDataDef y)
        {
            // Two nulls compare equal, and because ?. gives null, a null also equals a definition
            // whose three fields are all null.
            return x?.ServiceName == y?.ServiceName
                && x?.ServicePathName == y?.ServicePathName
                && x?.ValueKey == y?.ValueKey;
        }

        /// <inheritdoc/>
        public int GetHashCode([DisallowNull] IJoinedDataService.JoinedDataDef obj)
        {
            // The three fields are hashed as one joined string, so any pair that Equals accepts
            // gets the same hash.
            return $"{obj.ServiceName}#{obj.ServicePathName}#{obj.ValueKey}".GetHashCode();
        }
    }
}
