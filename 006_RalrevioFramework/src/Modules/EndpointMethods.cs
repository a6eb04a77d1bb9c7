/*
 * Kinds of endpoint a module can expose; GetById is kept separate from Get.
 */
namespace Ralrevio.Framework.Modules;

public enum EndpointMethods
{
    Get,
    GetById,
    Post,
    Put,
    Patch,
    Delete
}
