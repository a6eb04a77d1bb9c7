/*
 * Produces the current caller's user id each time Create is called.
 */
namespace Ralrevio.Framework.Identity;

public interface ICurrentUserIdProvider
{
    UserId Create();
}
