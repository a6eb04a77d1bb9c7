namespace Ralrevio.FileCloud.ClientRefitInternalGenerated
{
    /// <summary>
    /// Marker attribute named by the generated Refit implementation: tells the linker and trimmer
    /// to keep the marked member.
    /// </summary>
    [global::System.AttributeUsage(global::System.AttributeTargets.All)]
    internal sealed class PreserveAttribute : global::System.Attribute
    {
    }
}
