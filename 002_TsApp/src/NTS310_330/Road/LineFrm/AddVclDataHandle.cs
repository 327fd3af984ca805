/*
 * Callback type that takes one VclLineItemDO and returns nothing.
 */
namespace NTS310_330.Road.LineFrm
{
    public delegate void AddVclDataHandle(VclLineItemDO vor);
}
