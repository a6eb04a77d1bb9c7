using Ralrevio.Framework.Multitenant;
using System.Text;
using System.Text.Json.Serialization;

namespace Ralrevio.Framework.UniCatalog
{
	/// <summary>
	/// Catalog item contract.
	/// </summary>
	public class UniCatalogItem
		: IUniCatalogItem
		, IHasExtraProps
	{
		private string? _code;
		private string? _codeNormalized;
		private string _value = string.Empty;
		private string _valueNormalized = string.Empty;

		/// <summary>
		/// Key of the catalog the item belongs to.
		/// </summary>
		public string CatalogKey { get; set; } = string.Empty;

		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogItem"/> class.
		/// </summary>
		public UniCatalogItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="UniCatalogItem"/> class.
		/// </summary>
		/// <param name="code">The code.</param>
		/// <param name="value">The value.</param>
		/// <param name="id">The identifier.</param>
		public UniCatalogItem(string code, string value, Guid? id = default)
			: this()
		{
			// An empty or missing id gets a new Guid, so an item never keeps Guid.Empty.
			Id = id.HasValue && id.Value != Guid.Empty ? id.Value : Guid.NewGuid();
			Code = code;
			Value = value;
		}

		/// <summary>
		/// Unique identifier assigned to a catalog entry.
		/// </summary>
		public Guid Id { get; set; }

		/// <summary>
		/// Tenant identifier.
		/// </summary>
		public TenantId TenantId { get; set; }

		/// <summary>
		/// Code of item. Maximum length is 20 characters.
		/// </summary>
		/// <remarks><typeparamref name="string"/> of maximum length 20</remarks>
		public string? Code
		{
			get => _code;
			set
			{
				_code = value;
				// Setting Code also refreshes its normalized copy, so the two never drift apart.
				CodeNormalized = value;
			}
		}

		/// <summary>
		/// Value of item. Maximum length is 100 characters.
		/// </summary>
		/// <remarks><typeparamref name="string"/> of maximum length 100</remarks>
		public string Value
		{
			get => _value;
			set
			{
				_value = value;
				// Value must not be null, because normalization calls Normalize on it directly.
				ValueNormalized = value;
			}
		}

		/// <summary>
		/// Catalog code without diacritics, dots, commas or spaces.
		/// </summary>
		/// <remarks><typeparamref name="string"/> of maximum length 20</remarks>
		[JsonIgnore]
		public string? CodeNormalized
		{
			get => _codeNormalized;
			// FormKD compatibility decomposition maps, for example, "ﬁ" to "fi" and splits
			// accented letters into a base letter and a combining mark.
			set => _codeNormalized = value?.Normalize(NormalizationForm.FormKD);
		}

		/// <summary>
		/// Catalog value without diacritics, dots, commas or spaces.
		/// </summary>
		/// <remarks><typeparamref name="string"/> of maximum length 100</remarks>
		[JsonIgnore]
		public string ValueNormalized
		{
			get => _valueNormalized;
			set => _valueNormalized = value.Normalize(NormalizationForm.FormKD);
		}

		/// <inheritdoc />
		public ExtraPropsDictionary? ExtraProps { get; set; }

		/// <summary>
		/// The DTO's own Id is ignored and the given id is used; Create does not remove or check
		/// ExtraProps.
		/// </summary>
		internal static UniCatalogItem Create(UniCatalogItemDto catalogItem, Guid id, TenantId tenantId, CatalogKey catalogKey) =>
			new(catalogItem.Code, catalogItem.Value, id)
			{
				ExtraProps = catalogItem.ExtraProps,
				TenantId = tenantId!,
				CatalogKey = catalogKey
			};
	}
}
