namespace Ralrevio.Esw.Base.Domain.ValueObjects
{
    /// <summary>
    /// Plain value holder for an address; every field is optional and may be null.
    /// </summary>
    public class Address
    {
        /// <summary>
        /// Basic info about address: business name, contact name.
        /// </summary>
        public string BusinessName { get; set; }

        public string ContactName { get; set; }

        /// <summary>
        /// Full information  about address: street, PSC, city, country.
        /// </summary>
        public string Street { get; set; }

        public string PostCode { get; set; }

        public string City { get; set; }

        public string Country { get; set; }
    }
}
