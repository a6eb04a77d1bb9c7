using System.Net;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Register operation result.
    /// </summary>
    public class RegisterResult
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        public RegisterResult() { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="apiStatusCode">Operation http status code.</param>
        /// <param name="userId">Id of created user.</param>
        public RegisterResult(HttpStatusCode apiStatusCode, long userId)
        {
            ApiStatusCode = apiStatusCode;
            UserId = userId;
        }

        /// <summary>
        /// Code of register operation.
        /// </summary>
        public HttpStatusCode ApiStatusCode { get; set; }

        /// <summary>
        /// Result state.
        /// </summary>
        public RegisterResultState State
        {
            get
            {
                // Only 200, 202 and 409 map to distinct states. Every other code, including 201
                // and 0 from an unset result, is Failed.
                switch (ApiStatusCode)
                {
                    case HttpStatusCode.OK:
                        return RegisterResultState.Registered;
                    case HttpStatusCode.Accepted:
                        return RegisterResultState.Accepted;
                    case HttpStatusCode.Conflict:
                        return RegisterResultState.Duplicate;
                    default:
                        return RegisterResultState.Failed;
                }
            }
        }

        /// <summary>
        /// Is operation state of error.
        /// </summary>
        public bool IsError => State == RegisterResultState.Failed;

        /// <summary>
        /// Id of created user.
        /// </summary>
        public long UserId { get; set; }
    }
}
