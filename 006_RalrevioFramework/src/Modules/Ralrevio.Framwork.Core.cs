using System.Diagnostics.CodeAnalysis;
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.OutputCaching;
using Pluralize.NET;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Options for module.
/// </summary>
public sealed class ModuleOptions
{
    /// <summary>
    /// One shared pluralizer serves every module, so names are derived the same way across the
    /// library.
    /// </summary>
    internal static Pluralizer Pluralizer { get; } = new();

    /// <summary>
    /// The default name is the plural of the entity type name, so an entity class named Order gives
    /// the module name "Orders".
    /// </summary>
    internal static string DefaultModuleName<TEntity>()
        => Pluralizer.Pluralize(typeof(TEntity).Name);

    /// <summary>
    /// Initializes a new instance of the <see cref="ModuleOptions"/> class.
    /// </summary>
    public ModuleOptions()
    {
    }

    /// <summary>
    /// Plural module name.
    /// </summary>
    public string Name { get; internal set; } = string.Empty;
    /// <summary>
    /// These backing fields are filled lazily on first read and then cached, so a Name change
    /// afterwards does not update values that were already read.
    /// </summary>
    private string? _basePath;
    private string[]? _tags;
    private string? _singularizedName;
    private string? _encodedName;

    /// <summary>
    /// Name converted to be used in URL.
    /// </summary>
    public string EncodedName => _encodedName ??= Name.Webalize();

    /// <summary>
    /// Singularized module name.
    /// </summary>
    public string SingularizedName => _singularizedName ??= Pluralizer.Singularize(Name).Webalize();

    /// <summary>
    /// Base URL for the module actions.
    /// </summary>
    [StringSyntax("Route")]
    public string BasePath
    {
        // The default route puts the tenant segment first and then the lowercased web form of the
        // name, so "Orders" gives "api/{tenantId}/orders"; a value that was set replaces this
        // completely.
        get => _basePath ??= "api/{tenantId}/" + EncodedName.ToLower();
        set => _basePath = value;
    }

    /// <summary>
    /// List of tags for OpenAPI actions in the module.
    /// </summary>
    public string[] OpenApiTags
    {
        // When no tags were set, the tag list holds only the module name, read at that moment.
        get => _tags ??= [Name];
        set => _tags = value;
    }

    /// <summary>
    /// Adds additional tags.
    /// </summary>
    /// <param name="tags">Tags getting to list of tags.</param>
    /// <returns>Options.</returns>
    public ModuleOptions AddTags(params string[] tags)
    {
        // This builds a new array each time rather than changing the existing one, and duplicate
        // tags are kept.
        OpenApiTags = OpenApiTags.Concat(tags).ToArray();
        return this;
    }

    /// <summary>
    /// Output cache options.
    /// </summary>
    public OutputCacheOptions OutputCache { get; } = OutputCacheOptions.Create();
}
