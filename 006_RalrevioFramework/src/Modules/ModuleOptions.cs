using System.Diagnostics.CodeAnalysis;
using Ralrevio.Framework.Extensions;
using Pluralize.NET;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Represents the options for a module.
/// </summary>
/// <typeparam name="TEntity">Type of the entity this module manages.</typeparam>
public class ModuleOptions<TEntity>
{
    private static readonly Pluralizer _pluralizer = new();

    private string? _basePath;
    private string[]? _tags;
    private string? _singularizedName;
    private string? _encodedName;

    /// <summary>
    /// Name of the module.
    /// </summary>
    public string Name { get; set; }

    /// <summary>
    /// Encoded name of the module.
    /// </summary>
    public string EncodedName => _encodedName ??= Name.Webalize();

    /// <summary>
    /// Singularized name of the module.
    /// </summary>
    public string SingularizedName => _singularizedName ??= _pluralizer.Singularize(Name).Webalize();

    /// <summary>
    /// Basepath for the module.
    /// </summary>
    [StringSyntax("Route")]
    public string BasePath
    {
        // Default route keeps a tenantId parameter ahead of the lowercased encoded name; cached
        // after the first read unless set explicitly.
        get { return _basePath ??= $"api/{{tenantId}}/{EncodedName.ToLower()}"; }
        set { _basePath = value; }
    }

    /// <summary>
    /// Tags for OpenAPI documentation.
    /// </summary>
    public string[] OpenApiTags
    {
        // Defaults to a single tag equal to Name, read at first access.
        get { return _tags ??= [Name]; }
        set { _tags = value; }
    }

    /// <summary>
    /// Add tags to the OpenAPI tags.
    /// </summary>
    /// <param name="tags">Tags.</param>
    /// <returns>ModuleOptions with updated tags.</returns>
    public ModuleOptions<TEntity> AddTags(params string[] tags)
    {
        // Appends to the current tags, so the first call keeps the default Name tag.
        OpenApiTags = [.. OpenApiTags, .. tags];
        return this;
    }

    /// <summary>
    /// Creates a new instance of <see cref="ModuleOptions{TEntity}"/>.
    /// </summary>
    public ModuleOptions()
    {
        // Default name is the pluralized entity type name, which configuration binding may later
        // replace.
        Name = _pluralizer.Pluralize(typeof(TEntity).Name);
    }
}
