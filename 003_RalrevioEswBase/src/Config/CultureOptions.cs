/*
 * Default culture name and the list of supported culture names.
 */
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Config
{
    public class CultureOptions
    {
        public string Default { get; set; }

        public IEnumerable<string> SupportedCultures { get; set; }
    }
}
