/*
 * Business policy settings: a maximum free-partner count and the names of services to count.
 */
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Config
{
    public class BussinessPolicyOptions
    {
        public int MaxFreePartners { get; set; }

        public IEnumerable<string> ServicesToCount { get; set; }
    }
}
