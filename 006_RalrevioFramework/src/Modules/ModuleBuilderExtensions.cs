using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Rozsírenia pre <see cref="ModuleBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>.
/// </summary>
public static class ModuleBuilderExtensions
{
  /// <summary>
  /// Nastaví <see cref="ReadOnlyApiBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>,
  /// ako [API builder](xref:Ralrevio.Framework.AspNetCore.ApiBuilders) pre zadaný <paramref name="builder"/>.
  /// </summary>
  /// <typeparam name="TEntity">Typ entity.</typeparam>
  /// <typeparam name="TEntityDto">Typ DTO pre entitu.</typeparam>
  /// <typeparam name="TCreateInputDto">Typ vstupného DTO pre vytváranie.</typeparam>
  /// <typeparam name="TUpdateInputDto">Typ vstupného DTO pre aktualizáciu.</typeparam>
  /// <typeparam name="TKey">Type identifikátora entity.</typeparam>
  /// <param name="builder">Inštancia <see cref="ModuleBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>,
  /// ktorú je treba skonfigurovať.</param>
  /// <returns>Tá istá inštancia <paramref name="builder"/> pripravená na ďalšiu konfiguráciu.</returns>
  public static ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithReadonlyApiBuilder<
    TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>(this ModuleBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> builder)
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
    where TCreateInputDto : class
    where TUpdateInputDto : class
  {
    // Used when entity, DTO and input types differ.
    return builder.WithApiBuilder<ReadOnlyApiBuilder<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>>();
  }

  /// <summary>
  /// Nastaví <see cref="ReadOnlyApiBuilder{TEntity, TKey}"/>,
  /// ako [API builder](xref:Ralrevio.Framework.AspNetCore.ApiBuilders) pre zadaný <paramref name="builder"/>.
  /// </summary>
  /// <typeparam name="TEntity">Typ entity.</typeparam>
  /// <typeparam name="TKey">Type identifikátora entity.</typeparam>
  /// <param name="builder">Inštancia <see cref="ModuleBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>,
  /// ktorú je treba skonfigurovať.</param>
  /// <returns>Tá istá inštancia <paramref name="builder"/> pripravená na ďalšiu konfiguráciu.</returns>
  public static ModuleBuilder<TEntity, TEntity, TEntity, TEntity, TKey> WithReadonlyApiBuilder<TEntity, TKey>(
    this ModuleBuilder<TEntity, TEntity, TEntity, TEntity, TKey> builder)
    where TEntity : class, IEntity<TKey>
  {
    // Used when the entity itself serves as DTO and as both inputs.
    return builder.WithApiBuilder<ReadOnlyApiBuilder<TEntity, TKey>>();
  }

  /// <summary>
  /// Nastaví <see cref="ReadOnlyApiBuilder{TEntity}"/>,
  /// ako [API builder](xref:Ralrevio.Framework.AspNetCore.ApiBuilders) pre zadaný <paramref name="builder"/>.
  /// </summary>
  /// <typeparam name="TEntity">Typ entity.</typeparam>
  /// <param name="builder">Inštancia <see cref="ModuleBuilder{TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey}"/>,
  /// ktorú je treba skonfigurovať.</param>
  /// <returns>Tá istá inštancia <paramref name="builder"/> pripravená na ďalšiu konfiguráciu.</returns>
  [SuppressMessage("Major Code Smell", "S2436:Types and methods should not have too many generic parameters", Justification = "Ide o zámer.")]
  public static ModuleBuilder<TEntity, TEntity, TEntity, TEntity, Guid> WithReadonlyApiBuilder<TEntity>(
    this ModuleBuilder<TEntity, TEntity, TEntity, TEntity, Guid> builder)
    where TEntity : class, IEntity<Guid>
  {
    // Shortcut for modules whose entity key is Guid.
    return builder.WithApiBuilder<ReadOnlyApiBuilder<TEntity>>();
  }
}
