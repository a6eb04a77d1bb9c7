/*
 * Groups media type string constants by top-level type; PNG is the only one defined.
 */
namespace Ralrevio.Esw.Base.Constants
{
    public static class MediaTypeNames
    {
        public static class Image
        {
            public const string Png = "image/png";
        }
    }
}
