using System;

namespace IdentityModel.Client
{
    /// <summary>
    /// Contains informations about renewed token.
    /// </summary>
    public class TokenRenewedEventArgs : EventArgs
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TokenRenewedEventArgs"/> class.
        /// </summary>
        /// <param name="accessToken">The access token.</param>
        /// <param name="expiresIn">The expires in.</param>
        public TokenRenewedEventArgs(string accessToken, int expiresIn)
        {
            AccessToken = accessToken;
            _expiresIn = expiresIn;
        }

        /// <summary>
        /// Gets a new access token.
        /// </summary>
        /// <value>
        /// The access token.
        /// </value>
        public string AccessToken { get; }

        private int _expiresIn = 0;
        /// <summary>
        /// Gets the number of seconds for which the access token will remain valid.
        /// </summary>
        /// <value>
        /// The expires in.
        /// </value>
        public int ExpiresIn
        {
            get
            {
                // A safety margin is subtracted so renewal happens before actual expiry. 3600
                // gives 3570 and 61 gives 31; 60 gives 55 and 6 gives 1. Values of 5 or less,
                // including zero and negatives, are returned unchanged.
                if (_expiresIn > 60)
                {
                    return _expiresIn - 30;
                }
                if (_expiresIn > 5)
                {
                    return _expiresIn - 5;
                }
                return _expiresIn;
            }
        }
    }
}
