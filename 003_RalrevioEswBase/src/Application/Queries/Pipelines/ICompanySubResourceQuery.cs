namespace Ralrevio.Esw.Base.Application.Queries.Pipelines
{
    /// <summary>
    /// Interface represents query returns single entity from REST API. Entities are company sub entities,
    /// e.g. /companies/5/storageBins/2, where 5 is company ID and 2 is storage bin ID.
    /// </summary>
    public interface ICompanySubResourceQuery
    {
        /// <summary>
        /// Represents query ID.
        /// </summary>
        long Id { get; }
    }
}
