/*
 * Declares an internal attribute with two public boolean flags and no behavior. It can be placed
 * on types, constructors, methods, properties, fields, events, interfaces and delegates, and it is
 * excluded from code coverage.
 */
using System;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Esw.Base.RefitInternalGenerated
{
    [ExcludeFromCodeCoverage]
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Enum | AttributeTargets.Constructor
        | AttributeTargets.Method | AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Event
        | AttributeTargets.Interface | AttributeTargets.Delegate)]
    internal sealed class PreserveAttribute : Attribute
    {
        public bool AllMembers;
        public bool Conditional;
    }
}
