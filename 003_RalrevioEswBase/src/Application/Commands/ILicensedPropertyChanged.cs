namespace Ralrevio.Esw.Base.Application.Commands
{
    /// <summary>
    /// Command that has a property which can change license state.
    /// </summary>
    public interface ILicensedPropertyChanged
    {
        /// <summary>
        /// Indicates whether licensed properties of request changed.
        /// </summary>
        bool HasLicensedPropertyChanged();
    }
}
