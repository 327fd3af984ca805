/*
 * Four item kinds numbered 0 to 3, where Start is the default.
 */
namespace NTS310_330.Road.LineFrm
{
    public enum HorLineItemEnum
    {
        Start = 0,
        BeeLine = 1,
        Arc = 2,
        Spiral = 3
    }
}
