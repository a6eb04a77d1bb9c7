namespace Ralrevio.Payrolls.Modules.QuestionForms;

#pragma warning disable CS1591
/// <summary>
/// Static list of all question types available in the system.
/// </summary>
public static class QuestionTypes
{
    /// <summary>
    /// Short text question type.
    /// </summary>
    public const string ShortText = "short-text";

    /// <summary>
    /// Long text question type.
    /// </summary>
    public const string LongText = "long-text";

    /// <summary>
    /// Integer question type.
    /// </summary>
    public const string Integer = "int";

    /// <summary>
    /// Number question type.
    /// </summary>
    public const string Number = "number";

    /// <summary>
    /// DateTime question type.
    /// </summary>
    public const string DateTime = "datetime";

    /// <summary>
    /// Date only question type.
    /// </summary>
    public const string Date = "date";

    /// <summary>
    /// Boolean question type.
    /// </summary>
    public const string Boolean = "bool";

    /// <summary>
    /// Country question type. CountryCode is stored in Value.
    /// </summary>
    public const string Country = "country";

    /// <summary>
    /// Gender question type. Gender is stored in value.
    /// </summary>
    public const string Gender = "gender";

    /// <summary>
    /// Birth registration number (rodné číslo). Text schraniaca rodné číslo.
    /// </summary>
    public const string BirthRegistrationNumber = "birth-registration-number";

    /// <summary>
    /// If employee has any children for which should be applied (ich môže uplatniť) tax credit.
    /// </summary>
    public const string ChildrenForTaxCredit = "children-for-tax-credit";

    /// <summary>
    /// Year and month in format "yyyy-MM" (for example - 2023-08).
    /// </summary>
    public const string YearAndMonth = "year-and-month";

    /// <summary>
    /// Email question type.
    /// </summary>
    public const string Email = "email";

    /// <summary>
    /// Bank account question type.
    /// </summary>
    public const string Iban = "iban";

    /// <summary>
    /// Password question type.
    /// </summary>
    public const string Password = "password";

    /// <summary>
    /// Select question type. Value is stored as string.
    /// </summary>
    public const string Select = "select";

    /// <summary>
    /// Kod druhu pracovného pomeru.
    /// </summary>
    public const string TypeOfEmployment = "type-of-employment";

    /// <summary>
    /// Ciselnik sposobov poskytovania mzdy.
    /// </summary>
    public const string MethodOfRemuneration = "method-of-remuneration";

    /// <summary>
    /// SK ISCO-08.
    /// </summary>
    public const string SkIsco08 = "sk-isco-08";

    /// <summary>
    /// Kod miesta vykonu prace. Ciselna hodnota zo ŠUS, ktora oznacuje presnu lokalizaciu / polohu na zakladnopisovej case, kde sa vykonava zamestnanecka cinnost osoby v pracovnom pomere.
    /// </summary>
    public const string CodeOfPlaceOfWork = "code-of-place-of-work";

    /// <summary>
    /// Miera zamestnania. Pomer medzi skutocne odpracovanym casom a pracovnym casom podla pracovnej zmluvy, dohody alebo rozsahu predpokladanoho výkonu práce za vykazované obdobie.
    /// </summary>
    public const string EmploymentRate = "employment-rate";

    /// <summary>
    /// Úroveň verbálnych interakcií v rámci poskytovania pracovnej služby v pracovnom pomere.
    /// </summary>
    public const string LevelOfWorkComplexity = "level-of-work-complexity";
}
#pragma warning restore CS1591

/// <summary>
/// These identifiers are matched as exact strings, so renaming one breaks every stored form or
/// lookup that refers to the old text.
/// </summary>
public static class SectionIds
{
    /// <summary>
    /// Every identifier shares the same prefix, which keeps these built-in sections apart from
    /// other section ids.
    /// </summary>
    public const string PersonalInfo = "s-ralrevio-personal-info";
    public const string AddressesAndContacts = "s-ralrevio-addresses-and-contacts";
    public const string FamilyInfo = "s-ralrevio-family-info";
    public const string DataForWages = "s-ralrevio-data-for-wages";
    public const string Education = "s-ralrevio-education";
    public const string Employment = "s-ralrevio-employment";
}

/// <summary>
/// All is zero, so a section with no visibility set is treated as visible to everyone, not limited
/// to the payroll manager.
/// </summary>
public enum SectionVisibility
{
    All = 0,
    /// <summary>
    /// Values are explicit because they may be stored or serialized as numbers; changing 1 would
    /// remap the sections already saved with it.
    /// </summary>
    PayrollManager = 1
}
