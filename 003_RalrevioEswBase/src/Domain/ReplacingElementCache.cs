/*
 * Shares one static cache, keyed by type, whose values are sequences of strings.
 */
using Ralrevio.Caching;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Domain
{
    internal static class ReplacingElementCache
    {
        public static readonly ICache<Type, IEnumerable<string>> Properties = new Cache<Type, IEnumerable<string>>();
    }
}
