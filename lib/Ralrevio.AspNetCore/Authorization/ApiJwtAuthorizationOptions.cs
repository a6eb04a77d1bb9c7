namespace Ralrevio.AspNetCore.Authorization;

/// <summary>
/// JWT authorization schemes of an API.
/// </summary>
public class ApiJwtAuthorizationOptions
{
    /// <summary>
    /// Configured schemes.
    /// </summary>
    public List<ApiJwtAuthorizationScheme> Schemes { get; set; } = new();
}

/// <summary>
/// One JWT authorization scheme: its name and the secret its tokens are signed with (HS256).
/// </summary>
public class ApiJwtAuthorizationScheme
{
    /// <summary>
    /// Scheme name, e.g. "JwtAuthorization".
    /// </summary>
    public string? SchemeName { get; set; }

    /// <summary>
    /// Signing secret (at least 32 characters).
    /// </summary>
    public string? JwtSecret { get; set; }
}
