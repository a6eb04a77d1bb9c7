/*
 * Upload state; the default 0 means NotUploaded and 1 means Uploaded.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum StatusType
    {
        NotUploaded = 0,
        Uploaded = 1
    }
}
