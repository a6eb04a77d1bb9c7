namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Information about a user.
/// </summary>
public class User
{
    public long Id { get; set; }

    public string Email { get; set; }
}
