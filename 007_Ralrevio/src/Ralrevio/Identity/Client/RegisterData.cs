namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Data for user registration.
    /// </summary>
    public class RegisterData
    {
        /// <summary>
        /// Email.
        /// </summary>
        public string Email { get; set; }

        /// <summary>
        /// First name.
        /// </summary>
        public string FirstName { get; set; }

        /// <summary>
        /// Last name.
        /// </summary>
        public string LastName { get; set; }

        /// <summary>
        /// Password.
        /// </summary>
        public string Password { get; set; }

        /// <summary>
        /// Confirm password.
        /// </summary>
        public string ConfirmPassword { get; set; }

        /// <summary>
        /// Return URL.
        /// </summary>
        public string ReturnUrl { get; set; }

        /// <summary>
        /// Licence terms consent.
        /// </summary>
        public bool LicenceTermsConsent { get; set; }

        /// <summary>
        /// Constructor.
        /// </summary>
        public RegisterData() { }
    }
}
