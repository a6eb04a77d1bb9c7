/*
 * Turns a card transaction response code into a description taken from CardTransactionResults and
 * separately flags codes that count as fatal; the two lookups share no state.
 */
using Ralrevio.Esw.Base.Properties;
using System.Linq;

namespace Ralrevio.Esw.Base.Helpers
{
    public static class TrustPayResponseHelper
    {
        public static string GetTransactionResponseDescription(string responseCode)
        {
            // A null code gives null rather than a description.
            if (responseCode is null)
            {
                return null;
            }

            // Any code starting with a minus sign, such as "-1", is reported as not finished and
            // never reaches the table below.
            if (responseCode.StartsWith("-"))
            {
                return CardTransactionResults.NotFinishedYet;
            }

            // Unlisted codes, such as "99" or the empty string, fall back to the same text as
            // "05".
            return responseCode switch
            {
                "00" => CardTransactionResults.Approved,
                "04" => CardTransactionResults.PickUpCard,
                "05" => CardTransactionResults.DoNotHonour,
                "14" => CardTransactionResults.InvalidCardNumber,
                "51" => CardTransactionResults.NotSufficientFunds,
                "54" => CardTransactionResults.ExpiredCard,
                "57" => CardTransactionResults.TransactionNotAllowedForCardholder,
                "61" => CardTransactionResults.ExceedsWithdrawalAmountLimit,
                "62" => CardTransactionResults.InvalidServiceCode,
                "63" => CardTransactionResults.SecurityViolation,
                "65" => CardTransactionResults.ActivityLimitExceeded,
                "41" => CardTransactionResults.LostCard,
                "43" => CardTransactionResults.StolenCard,
                _ => CardTransactionResults.DoNotHonour,
            };
        }

        /// <summary>
        /// Every code in this list also has its own description in the table above.
        /// </summary>
        private static string[] _fatalStatusCodes = new string[]
        {
            "04",
            "54",
            "62",
            "63",
            "41",
            "43",
        };

        /// <summary>
        /// This is an exact string match, so " 04" or "4" is not fatal, and null simply returns
        /// false.
        /// </summary>
        public static bool IsFatalStatusCode(string statusCode)
            => _fatalStatusCodes.Contains(statusCode);
    }
}
