/*
 * Declares a marker attribute with no logic, usable on nearly every kind of member; its two public
 * flags mean something only to tools that read the attribute.
 */
namespace Ralrevio.Esw.DesktopInternal.SdkRefitInternalGenerated
{
    /// <summary>
    /// Hidden from editor completion and kept out of coverage figures, since it has nothing to run.
    /// </summary>
    [global::System.Diagnostics.CodeAnalysis.ExcludeFromCodeCoverage]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    [global::System.AttributeUsage(
        global::System.AttributeTargets.Class
            | global::System.AttributeTargets.Struct
            | global::System.AttributeTargets.Enum
            | global::System.AttributeTargets.Constructor
            | global::System.AttributeTargets.Method
            | global::System.AttributeTargets.Property
            | global::System.AttributeTargets.Field
            | global::System.AttributeTargets.Event
            | global::System.AttributeTargets.Interface
            | global::System.AttributeTargets.Delegate)]
    internal sealed class PreserveAttribute : global::System.Attribute
    {
        public bool AllMembers;

        public bool Conditional;
    }
}
