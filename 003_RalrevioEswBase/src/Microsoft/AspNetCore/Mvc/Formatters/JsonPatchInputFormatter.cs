using Ralrevio.Utils;
using Microsoft.AspNetCore.Mvc.Formatters;
using Microsoft.Extensions.Logging;
using Microsoft.Extensions.ObjectPool;
using Microsoft.Net.Http.Headers;
using Newtonsoft.Json;
using System;
using System.Buffers;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;

namespace Microsoft.AspNetCore.Mvc.Formatters
{
    /// <summary>
    /// Json patch input formater to be able to handle Ralrevio <see cref="Ralrevio.Esw.Base.Application.Commands.IPatchCommand"/>.
    /// Original json patch input formatter does not recognize <see cref="Ralrevio.Esw.Base.Application.Commands.IPatchCommand"/> and
    /// therefore when using <see cref="Microsoft.AspNetCore.Mvc.Routing"/> attributes to specify url, request would return 404.
    /// </summary>
    public class JsonPatchInputFormatter : NewtonsoftJsonInputFormatter
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="JsonPatchInputFormatter"/> class.
        /// </summary>
        /// <param name="logger">The <see cref="ILogger"/>.</param>
        /// <param name="serializerSettings">
        /// The <see cref="JsonSerializerSettings"/>. Should be either the application-wide settings
        /// (<see cref="MvcOptions.SerializerSettings"/>) or an instance
        /// <see cref="JsonSerializerSettingsProvider.CreateSerializerSettings"/> initially returned.
        /// </param>
        /// <param name="charPool">The <see cref="ArrayPool{Char}"/>.</param>
        /// <param name="objectPoolProvider">The <see cref="ObjectPoolProvider"/>.</param>
        /// <param name="options">The <see cref="MvcOptions"/>.</param>
        /// <param name="jsonOptions">The <see cref="MvcNewtonsoftJsonOptions" />.</param>
        public JsonPatchInputFormatter(
            ILogger logger,
            JsonSerializerSettings serializerSettings,
            ArrayPool<char> charPool,
            ObjectPoolProvider objectPoolProvider,
            MvcOptions options,
            MvcNewtonsoftJsonOptions jsonOptions)
            : base(logger, serializerSettings, charPool, objectPoolProvider, options, jsonOptions)
        {
            // Only application/json-patch+json is accepted; the JSON types inherited from the base
            // class are removed.
            SupportedMediaTypes.Clear();
            SupportedMediaTypes.Add(MediaTypeHeaderValue.Parse("application/json-patch+json").CopyAsReadOnly());
        }

        /// <inheritdoc />
        public override InputFormatterExceptionPolicy ExceptionPolicy
        {
            get
            {
                // A subclass gets AllExceptions, so this type alone reports only malformed input
                // as model state errors, like the framework formatters.
                if (GetType() == typeof(JsonPatchInputFormatter))
                {
                    return InputFormatterExceptionPolicy.MalformedInputExceptions;
                }

                return InputFormatterExceptionPolicy.AllExceptions;
            }
        }

        /// <inheritdoc />
        public override async Task<InputFormatterResult> ReadRequestBodyAsync(InputFormatterContext context, Encoding encoding)
        {
            // A body that fails to parse is returned unchanged without touching the model.
            InputFormatterResult result = await base.ReadRequestBodyAsync(context, encoding)
                .ConfigureAwait(false);

            if (!result.HasError)
            {
                // CanRead only lets IPatchCommand types through, so the cast holds on success; a
                // null model, e.g. a JSON null body, makes the dereference below throw.
                var patchCommand = (Ralrevio.Esw.Base.Application.Commands.IPatchCommand)result.Model;
                var patchDocument = patchCommand.PatchDocument;

                // The patch document resolves paths with the same contract resolver as the
                // serializer, so property names match those in the request body.
                if (patchDocument != null && SerializerSettings.ContractResolver != null)
                {
                    patchDocument.ContractResolver = SerializerSettings.ContractResolver;
                }
            }

            return result;
        }

        /// <inheritdoc />
        public override bool CanRead(InputFormatterContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }

            TypeInfo modelTypeInfo = context.ModelType.GetTypeInfo();
            // Any other model type is refused, which leaves normal JSON bodies to the other
            // formatters.
            if (!typeof(Ralrevio.Esw.Base.Application.Commands.IPatchCommand).GetTypeInfo().IsAssignableFrom(modelTypeInfo))
            {
                return false;
            }

            return base.CanRead(context);
        }
    }
}
