using Ralrevio.Esw.Base.Domain;
using MediatR;

namespace Ralrevio.Esw.Base.Application.Commands
{
    /// <summary>
    /// Represents the json token to create the hash for the authentication.
    /// </summary>
    public class CreateHashAuthCommand : IRequest<HashAuthResponse>
    {
        /// <summary>
        /// Represents the json token to create the hash for the authentication.
        /// </summary>
        public string JsonData { get; set; }
    }
}
