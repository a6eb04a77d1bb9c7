using Microsoft.AspNetCore.JsonPatch;

namespace Ralrevio.Esw.Base.Application.Commands
{
    /// <summary>
    /// Command represents request to partially update database record.
    /// </summary>
    public interface IPatchCommand
    {
        /// <summary>
        /// JSON patch containing instructions for updating command.
        /// </summary>
        IJsonPatchDocument PatchDocument { get; set; }
    }
}
