/*
 * Declares an internal class that has no members.
 */
namespace ZenvaVex
{
    internal class Mail
    {
    }

}
