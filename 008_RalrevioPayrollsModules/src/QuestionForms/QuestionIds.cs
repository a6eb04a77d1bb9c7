namespace Ralrevio.Payrolls.Modules.QuestionForms
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Linq;
    using System.Reflection;

    /// <summary>
    /// ID otázok.
    /// </summary>
    public static class QuestionIds
    {
        /// <summary>
        /// ID prefix pre default otázky.
        /// </summary>
        public const string DefaultIdPrefix = "q-ralrevio-";

        /// <summary>
        /// ID prefix pre custom otázky.
        /// </summary>
        public const string CustomIdPrefix = "q-custom-";

        #region Personal info

        /// <summary>
        /// Titul pred menom.
        /// </summary>
        public const string TitleBeforeName = DefaultIdPrefix + "title-before-name";
        /// <summary>
        /// Meno.
        /// </summary>
        public const string FirstName = DefaultIdPrefix + "firstname";
        /// <summary>
        /// Priezvisko.
        /// </summary>
        public const string LastName = DefaultIdPrefix + "lastname";
        /// <summary>
        /// Titul za menom.
        /// </summary>
        public const string TitleAfterName = DefaultIdPrefix + "title-after-name";
        /// <summary>
        /// Rodné číslo.
        /// </summary>
        public const string BirthRegistrationNumber = DefaultIdPrefix + "birth-registration-number";
        /// <summary>
        /// Je zaznamenaný súhlas bez rodného čísla.
        /// </summary>
        public const string NoBirthRegistrationNumber = DefaultIdPrefix + "no-birth-registration-number";
        /// <summary>
        /// Dátum narodenia.
        /// </summary>
        public const string DateOfBirth = DefaultIdPrefix + "date-of-birth";
        /// <summary>
        /// Pohlavie.
        /// </summary>
        public const string Gender = DefaultIdPrefix + "gender";
        /// <summary>
        /// Občiansky preukaz.
        /// </summary>
        public const string IdCard = DefaultIdPrefix + "id-card";
        /// <summary>
        /// Krajina prebývania.
        /// </summary>
        public const string CountryOfResidence = DefaultIdPrefix + "country-of-residence";
        /// <summary>
        /// Priezvisko pri narodení.
        /// </summary>
        public const string LastNameAtBirth = DefaultIdPrefix + "last-name-at-birth";
        /// <summary>
        /// Miesto narodenia.
        /// </summary>
        public const string PlaceOfBirth = DefaultIdPrefix + "place-of-birth";
        /// <summary>
        /// Krajina narodenia.
        /// </summary>
        public const string CountryOfBirth = DefaultIdPrefix + "country-of-birth";
        /// <summary>
        /// Daňové identifikačné číslo.
        /// </summary>
        public const string TaxId = DefaultIdPrefix + "tax-id";
        /// <summary>
        /// Číslo sociálneho poistenia (SR).
        /// </summary>
        public const string SocialSecurityNumberSr = DefaultIdPrefix + "social-security-number-sr";
        /// <summary>
        /// Číslo zdravotného poistenia (SR).
        /// </summary>
        public const string HealthInsuranceNumberSr = DefaultIdPrefix + "health-insurance-number-sr";
        /// <summary>
        /// Číslo sociálneho poistenia.
        /// </summary>
        public const string SocialSecurityNumber = DefaultIdPrefix + "social-security-number";

        #endregion

        #region Permanent residence

        /// <summary>
        /// Ulica.
        /// </summary>
        public const string PermanentResidenceStreet = DefaultIdPrefix + "permanent-residence-street";
        /// <summary>
        /// Číslo ulice.
        /// </summary>
        public const string PermanentResidenceStreetNumber = DefaultIdPrefix + "permanent-residence-street-number";
        /// <summary>
        /// PSČ.
        /// </summary>
        public const string PermanentResidenceZipCode = DefaultIdPrefix + "permanent-residence-zip-code";
        /// <summary>
        /// Mesto.
        /// </summary>
        public const string PermanentResidenceCity = DefaultIdPrefix + "permanent-residence-city";
        /// <summary>
        /// Krajina.
        /// </summary>
        public const string PermanentResidenceCountry = DefaultIdPrefix + "permanent-residence-country";

        #endregion

        #region Contact

        /// <summary>
        /// Telefónne číslo.
        /// </summary>
        public const string Phone = DefaultIdPrefix + "phone";
        /// <summary>
        /// E-mail.
        /// </summary>
        public const string Email = DefaultIdPrefix + "email";

        #endregion

        #region Temporary residence

        /// <summary>
        /// Má prechodné bydlisko?
        /// </summary>
        public const string HaveTemporaryResidence = DefaultIdPrefix + "have-a-temporary-residence";

        /// <summary>
        /// Ulica.
        /// </summary>
        public const string TemporaryResidenceStreet = DefaultIdPrefix + "temporary-residence-street";
        /// <summary>
        /// Číslo ulice.
        /// </summary>
        public const string TemporaryResidenceStreetNumber = DefaultIdPrefix + "temporary-residence-street-number";
        /// <summary>
        /// PSČ.
        /// </summary>
        public const string TemporaryResidenceZipCode = DefaultIdPrefix + "temporary-residence-zip-code";
        /// <summary>
        /// Mesto.
        /// </summary>
        public const string TemporaryResidenceCity = DefaultIdPrefix + "temporary-residence-city";
        /// <summary>
        /// Krajina.
        /// </summary>
        public const string TemporaryResidenceCityCountry = DefaultIdPrefix + "temporary-residence-city-country";

        #endregion

        #region Family info

        /// <summary>
        /// Rodinný stav.
        /// </summary>
        public const string MaritalStatus = DefaultIdPrefix + "marital-status";
        /// <summary>
        /// Starostlivosť o dieťa.
        /// </summary>
        public const string Childcare = DefaultIdPrefix + "childcare";
        /// <summary>
        /// Dieťa u ktorého uplatňujem daňový bonus.
        /// </summary>
        public const string ChildrenForTaxCredit = DefaultIdPrefix + "children-for-tax-credit";

        #endregion

        #region Data for wages

        /// <summary>
        /// Zdravotná poisťovňa.
        /// </summary>
        public const string HealthInsurance = DefaultIdPrefix + "health-insurance";
        /// <summary>
        /// Názov zahraničnej zdravotnej poisťovne.
        /// </summary>
        public const string ForeignHealthInsuranceName = DefaultIdPrefix + "foreign-health-insurance-name";
        /// <summary>
        /// Druhý pilier.
        /// </summary>
        public const string SecondPillarSds = DefaultIdPrefix + "second-pillar-sds";
        /// <summary>
        /// Uplatnenie nezdaniteľnej časti.
        /// </summary>
        public const string ApplyNonTaxablePart = DefaultIdPrefix + "apply-non-taxable-part";

        #endregion

        #region Payment

        /// <summary>
        /// IBAN.
        /// </summary>
        public const string Iban = DefaultIdPrefix + "iban";

        #endregion

        #region Sending a pay slip

        /// <summary>
        /// E-mail pre zasielanie výplatného pásku.
        /// </summary>
        public const string PaySlipEmail = DefaultIdPrefix + "pay-slip-email";
        /// <summary>
        /// Heslo pre výplatný pások.
        /// </summary>
        public const string PaySlipPassword = DefaultIdPrefix + "pay-slip-password";

        #endregion

        #region Pensions

        /// <summary>
        /// Dosiahnutý dôchodkový vek.
        /// </summary>
        public const string RetirementAgeReached = DefaultIdPrefix + "retirement-age-reached";
        /// <summary>
        /// Dátum dosiahnutia dôchodkového veku.
        /// </summary>
        public const string RetirementAgeReachedDate = DefaultIdPrefix + "retirement-age-reached-date";
        /// <summary>
        /// Poberateľ dôchodku.
        /// </summary>
        public const string PensionRecipient = DefaultIdPrefix + "pension-recipient";
        /// <summary>
        /// Druh dôchodku.
        /// </summary>
        public const string TypeOfPension = DefaultIdPrefix + "type-of-pension";
        /// <summary>
        /// Dátum priznania dôchodku.
        /// </summary>
        public const string DateOfGrantOfPension = DefaultIdPrefix + "date-of-grant-of-pension";
        /// <summary>
        /// Zdravotné obmedzenia.
        /// </summary>
        public const string HealthRestrictions = DefaultIdPrefix + "health-restrictions";

        #endregion

        #region Education

        /// <summary>
        /// Vzdelanie.
        /// </summary>
        public const string Education = DefaultIdPrefix + "education";
        /// <summary>
        /// Dokončená škola.
        /// </summary>
        public const string FinishedSchool = DefaultIdPrefix + "finished-school";
        /// <summary>
        /// Rok absolvovania.
        /// </summary>
        public const string YearOfGraduation = DefaultIdPrefix + "year-of-graduation";
        /// <summary>
        /// Odbor štúdia.
        /// </summary>
        public const string FieldOfStudy = DefaultIdPrefix + "field-of-study";
        /// <summary>
        /// Pokračujúce štúdium.
        /// </summary>
        public const string CurrentStudy = DefaultIdPrefix + "current-study";

        #endregion

        #region Employment

        /// <summary>
        /// Nástup do zamestnania.
        /// </summary>
        public const string StartOfEmployment = DefaultIdPrefix + "start-of-employment";
        /// <summary>
        /// Druh pracovného pomeru.
        /// </summary>
        public const string TypeOfEmployment = DefaultIdPrefix + "type-of-employment";
        /// <summary>
        /// Forma odmeňovania.
        /// </summary>
        public const string MethodOfRemuneration = DefaultIdPrefix + "method-of-remuneration";
        /// <summary>
        /// Druh pracovnej činnosti.
        /// </summary>
        public const string TypeOfWork = DefaultIdPrefix + "type-of-work";
        /// <summary>
        /// Popis práce.
        /// </summary>
        public const string JobDescription = DefaultIdPrefix + "job-description";
        /// <summary>
        /// Kódy povolania.
        /// </summary>
        public const string SkIsco08 = DefaultIdPrefix + "sk-isco-08";
        /// <summary>
        /// Miesto výkonu práce.
        /// </summary>
        public const string PlaceOfWork = DefaultIdPrefix + "place-of-work";
        /// <summary>
        /// Kód pracoviska.
        /// </summary>
        public const string CodeOfPlaceOfWork = DefaultIdPrefix + "code-of-place-of-work";
        /// <summary>
        /// Na dobu určitú.
        /// </summary>
        public const string ForADefinitePeriod = DefaultIdPrefix + "for-a-definite-period";
        /// <summary>
        /// Na dobu určitú do.
        /// </summary>
        public const string ForADefinitePeriodTo = DefaultIdPrefix + "for-a-definite-period-to";
        /// <summary>
        /// Skúšobná doba do.
        /// </summary>
        public const string ProbationPeriodUntil = DefaultIdPrefix + "probation-period-until";
        /// <summary>
        /// Pracovný úväzok.
        /// </summary>
        public const string EmploymentRate = DefaultIdPrefix + "employment-rate";
        /// <summary>
        /// Týždňový pracovný úväzok.
        /// </summary>
        public const string EmploymentRateWeeklyHours = DefaultIdPrefix + "employment-rate-weekly-hours";
        /// <summary>
        /// Týždňový pracovný úväzok v dňoch.
        /// </summary>
        public const string EmploymentRateWeeklyDays = DefaultIdPrefix + "employment-rate-weekly-days";
        /// <summary>
        /// Pracovná náplň v hodinách.
        /// </summary>
        public const string WorkloadInHours = DefaultIdPrefix + "workload-in-hours";
        /// <summary>
        /// Mzda.
        /// </summary>
        public const string Wage = DefaultIdPrefix + "wage";
        /// <summary>
        /// Úroveň náročnosti práce.
        /// </summary>
        public const string LevelOfWorkComplexity = DefaultIdPrefix + "level-of-work-complexity";
        /// <summary>
        /// Dodatky k pracovnej zmluve.
        /// </summary>
        public const string AdditionalAgreements = DefaultIdPrefix + "additional-agreements";
        /// <summary>
        /// Kód strediska práce.
        /// </summary>
        public const string CenterCode = DefaultIdPrefix + "center-code";
        /// <summary>
        /// Pracovný post.
        /// </summary>
        public const string WorkPosition = DefaultIdPrefix + "work-position";

        #endregion

        /// <summary>
        /// Vráti nové custom id pre otázku.
        /// </summary>
        /// <returns>Vráti nové id začínajúce prefixom <c cref="CustomIdPrefix"/>.</returns>
        public static string NewCustomId() => $"{CustomIdPrefix}{Guid.NewGuid().ToString("d")}";

        /// <summary>
        /// Vráti zoznam id všetkých predvolených otázok.
        /// </summary>
        /// <returns></returns>
        public static IReadOnlyCollection<string> GetAllQuestionIds()
        {
            // These two consts are prefixes, not question ids, so they are excluded from the
            // result. Any other public const added to this class would be returned as an id.
            var nonIdConstants = new List<string>()
            {
                DefaultIdPrefix,
                CustomIdPrefix
            };

            // IsLiteral keeps only const fields. Reflection runs on every call and builds a new
            // list, and the order follows GetFields, which is not guaranteed. Custom ids are never
            // included because they are generated at runtime.
            return new ReadOnlyCollection<string>(typeof(QuestionIds).GetFields(BindingFlags.Public | BindingFlags.Static)
                .Where(field => field.IsLiteral)
                .Select(f => (string)f.GetValue(null)!)
                .Where(id => !nonIdConstants.Contains(id))
                .ToList());
        }
    }
}
