namespace Ralrevio.Esw.Base.Application.Commands.Pipelines
{
    /// <summary>
    /// Interface represents command for REST API that manipulates with some sub-resource
    /// defined only for one company, e.g. /companies/5/storageBins/2 .
    /// Where 5 is company ID and 2 is storage bin ID.
    /// </summary>
    public interface ICompanySubResourceCommand
    {
        /// <summary>
        /// Represent command ID.
        /// </summary>
        long Id { get; }

        /// <summary>
        /// Represent table where is stored resource data. If coresponding id is in another
        /// table then this table should be set.
        /// </summary>
        string ResourceTableName { get; }

        /// <summary>
        /// Support soft delete.
        /// </summary>
        bool SoftDeleteSupported { get; }
    }
}
