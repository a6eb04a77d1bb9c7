/*
 * Supplies names for company sub-resource commands: an empty sub-entity foreign key name and the
 * command's own table name.
 */
using Ralrevio.Esw.Base.Application.Commands.Pipelines;

namespace Ralrevio.Esw.Base.Application.Services
{
    internal class DbObjectNameProvider : IDbObjectNameProvider
    {
        public string SubEntityFkName => string.Empty;

        public string GetTableNameForCommand(ICompanySubResourceCommand command) => command.ResourceTableName;
    }
}
