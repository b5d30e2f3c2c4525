/*
 * Declares a two-member enumeration whose members take the values 0 and 1.
 */
namespace Milaria.Library
{
    public enum CommonInfoEnum
    {
        CertiPath = 0,
        ExtendPath = 1
    }

} // namespace Milaria.Library
