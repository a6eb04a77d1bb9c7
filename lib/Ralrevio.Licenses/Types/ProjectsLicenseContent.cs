namespace Ralrevio.Licenses.Types;

/// <summary>
/// Content of a projects licence (the JSON in the licence's Content).
/// </summary>
public class ProjectsLicenseContent
{
}
