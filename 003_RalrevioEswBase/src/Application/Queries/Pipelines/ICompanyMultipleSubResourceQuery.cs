using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Application.Queries.Pipelines
{
    /// <summary>
    /// Interface represents query REST API that returns multiple entities. Entities are company sub entities,
    /// e.g. /companies/5/storageBins/2, where 5 is company ID and 2 is storage bin ID.
    /// </summary>
    public interface ICompanyMultipleSubResourceQuery
    {
        /// <summary>
        /// Array of specific entiteis to return.
        /// </summary>
        IEnumerable<long> Ids { get; }
    }
}
