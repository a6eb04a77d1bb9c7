/*
 * Employment type codes, each pinned to an explicit integer value.
 */
namespace Ralrevio.Payrolls.Modules.Persons;

public enum EmploymentTypeCode
{
    /// <summary>
    /// Zero, so a default-initialized value of this enum reads as NotSet.
    /// </summary>
    NotSet = 0,
    Hpp = 1,
    Dpc = 2,
    Dpcs = 3,
    Dvp = 4,
    Dbps = 5,
    Partner = 6,
    StatutoryOfficer = 7,
    ForeignStatutoryOfficer = 8,
    OtherEmploymentRelationship = 9,
    SportsExpert = 10,
    ProfessionalSportsman = 11
}
