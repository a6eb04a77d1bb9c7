using System;

namespace Ralrevio.Esw.Base.Domain
{
    /// <summary>
    /// Access data for use when accessing a blob over API calls.
    /// </summary>
    public class BlobAccessData
    {
        /// <summary>
        /// Used only to build Default, which marks the absence of blob access data.
        /// </summary>
        private BlobAccessData()
        {
            //Empty object e.g. means no blob access data.
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="BlobAccessData"/> class.
        /// </summary>
        /// <param name="credentials">The credentials.</param>
        /// <param name="blobUri">The Blob uri.</param>
        /// <param name="name">The name.</param>
        public BlobAccessData(string credentials, Uri blobUri, string name)
        {
            Credentials = credentials;
            BlobUri = blobUri;
            Name = name;
        }

        /// <summary>
        /// Gets the credentials.
        /// </summary>
        public string Credentials { get; }

        /// <summary>
        /// Gets the Blob uri.
        /// </summary>
        public Uri BlobUri { get; }

        /// <summary>
        /// Gets the name.
        /// </summary>
        public string Name { get; }

        /// <summary>
        /// Gets a value indicating whether blob access data is default object.
        /// </summary>
        public bool IsDefault => this == Default;

        /// <summary>
        /// Gets default blob access data.
        /// </summary>
        public static BlobAccessData Default { get; } = new BlobAccessData();
    }
}
