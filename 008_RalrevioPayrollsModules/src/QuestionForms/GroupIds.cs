namespace Ralrevio.Payrolls.Modules.QuestionForms
{
    /// <summary>
    /// Identifikátory skupiny otázok.
    /// </summary>
    public class GroupIds
    {
        /// <summary>
        /// Prefix pre default id skupiny.
        /// </summary>
        public const string DefaultIdPrefix = "g-ralrevio-";

        /// <summary>
        /// Prefix pre custom id pre skupinu.
        /// </summary>
        public const string CustomIdPrefix = "g-custom-";

        /// <summary>
        /// Osobné údaje.
        /// </summary>
        public const string PersonalInfo = DefaultIdPrefix + "personal-info";

        /// <summary>
        /// Trvalý pobyt.
        /// </summary>
        public const string PermanentResidence = DefaultIdPrefix + "permanent-residence";

        /// <summary>
        /// Prechodný pobyt.
        /// </summary>
        public const string TemporaryResidence = DefaultIdPrefix + "temporary-residence";

        /// <summary>
        /// Rodinné príslušníci.
        /// </summary>
        public const string FamilyInfo = DefaultIdPrefix + "family-info";

        /// <summary>
        /// Údaje k výpočtu mzdy.
        /// </summary>
        public const string DataForWages = DefaultIdPrefix + "data-for-wages";

        /// <summary>
        /// Výplata.
        /// </summary>
        public const string Payment = DefaultIdPrefix + "payment";

        /// <summary>
        /// Zasielanie výplatného pásku.
        /// </summary>
        public const string SendingPaySlip = DefaultIdPrefix + "sending-a-pay-slip";

        /// <summary>
        /// Dôchodok.
        /// </summary>
        public const string Pensions = DefaultIdPrefix + "pensions";

        /// <summary>
        /// Vzdelanie.
        /// </summary>
        public const string Education = DefaultIdPrefix + "education";

        /// <summary>
        /// Zamestnanie.
        /// </summary>
        public const string Employment = DefaultIdPrefix + "employment";

        /// <summary>
        /// Vráti nové custom id pre skupinu.
        /// </summary>
        /// <returns>Vráti nové id začínajúce prefixom <c cref="CustomIdPrefix"/>.</returns>
        public static string NewCustomId() => $"{CustomIdPrefix}{Guid.NewGuid().ToString("d")}";
    }
}
