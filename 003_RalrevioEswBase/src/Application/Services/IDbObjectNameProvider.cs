using Ralrevio.Esw.Base.Application.Commands.Pipelines;

namespace Ralrevio.Esw.Base.Application.Services
{
    /// <summary>
    /// Provides values to construct object in database.
    /// </summary>
    public interface IDbObjectNameProvider
    {
        /// <summary>
        /// Returns name of table for <see cref="ICompanySubResourceCommand"/> command.
        /// </summary>
        /// <param name="command">Command for which will provider name of table.</param>
        string GetTableNameForCommand(ICompanySubResourceCommand command);

        /// <summary>
        /// Returns name of sub entity foreign key
        /// </summary>
        string SubEntityFkName { get;}
    }
}
