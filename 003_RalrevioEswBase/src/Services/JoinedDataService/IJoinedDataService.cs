using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Services.JoinedDataService
{
    /// <summary>
    /// Service for retrieving joined data from other services.
    /// </summary>
    public interface IJoinedDataService
    {
        /// <summary>
        /// Retrieve data form services.
        /// </summary>
        /// <param name="definitions">Definitions.</param>
        Task<IEnumerable<JoinedData>> GetJoinedDataAsync(IEnumerable<JoinedDataDef> definitions);

        /// <summary>
        /// Joined data.
        /// </summary>
        public class JoinedData
        {
            public JoinedDataDef Definitition { get; set; }

            public string Value { get; set; }
        }

        public class JoinedDataDef
        {
            public string ServiceName { get; set; }

            public string ServicePathName { get; set; }

            public long ValueKey { get; set; }
        }
    }
}
