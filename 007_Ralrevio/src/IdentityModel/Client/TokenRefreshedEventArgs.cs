using System;

namespace IdentityModel.Client
{
    /// <summary>
    /// Arguments for <see cref="RefreshTokenDelegatingHandler.TokenRefreshed"/> event.
    /// </summary>
    /// <seealso cref="EventArgs" />
    public class TokenRefreshedEventArgs : EventArgs
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TokenRefreshedEventArgs"/> class.
        /// </summary>
        /// <param name="accessToken">The access token.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="expiresIn">The expires in.</param>
        public TokenRefreshedEventArgs(string accessToken, string refreshToken, int expiresIn)
        {
            // Values are copied from the token response. ExpiresIn is in seconds, and RefreshToken
            // may be null or empty when the server did not rotate it.
            AccessToken = accessToken;
            RefreshToken = refreshToken;
            ExpiresIn = expiresIn;
        }

        /// <summary>
        /// Gets the new access token.
        /// </summary>
        /// <value>
        /// The access token.
        /// </value>
        public string AccessToken { get; }

        /// <summary>
        /// Gets the new refresh token.
        /// </summary>
        /// <value>
        /// The refresh token.
        /// </value>
        public string RefreshToken { get; }

        /// <summary>
        /// Gets the expires in.
        /// </summary>
        /// <value>
        /// The expires in.
        /// </value>
        public int ExpiresIn { get; }
    }
}
