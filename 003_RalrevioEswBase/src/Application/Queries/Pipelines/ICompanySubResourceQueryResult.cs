namespace Ralrevio.Esw.Base.Application.Queries.Pipelines
{
    /// <summary>
    /// Interface represents query result for query that retries one single entity
    /// from REST API. Entities are company sub entiteis,
    /// e.g. /companies/5/storageBins/2, where 5 is company ID and 2 is storage bin ID.
    /// </summary>
    public interface ICompanySubResourceQueryResult
    {
        /// <summary>
        /// Represents query result ID.
        /// </summary>
        long Id { get; }

        /// <summary>
        /// Company ID.
        /// </summary>
        long CompanyId { get; }
    }
}
