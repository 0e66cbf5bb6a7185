/*
 * Declares an empty class with no members, fields or behaviour.
 */
namespace Eldadex.Field.Labour.Common.Data.API.Examples
{
    class example
    {
    }
}
