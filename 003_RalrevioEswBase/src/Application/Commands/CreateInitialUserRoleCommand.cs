using MediatR;

namespace Ralrevio.Esw.Base.Application.Commands
{
    /// <summary>
    /// Represents command that will create new user role.
    /// </summary>
    public class CreateInitialUserRoleCommand : IRequest<string>
    {
        /// <summary>
        /// ID row.
        /// </summary>
        public long UserId { get; set; }

        /// <summary>
        /// ID row.
        /// </summary>
        public long CompanyId { get; set; }

        /// <summary>
        /// Role name.
        /// </summary>
        public string Role { get; set; }
    }

    /// <summary>
    /// Represent command response that will create new user role.
    /// </summary>
    public class CreateInitialUserRoleCommandResponse
    {
        /// <summary>
        /// Id Row.
        /// </summary>
        public string Id { get; set; }
    }
}
