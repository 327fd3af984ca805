namespace NTS310_330.Road.LineFrm
{
    /// <summary>
    /// Callback that receives an edited horizontal item to update.
    /// </summary>
    public delegate void UpdateHalDataHandle(HalLineItemDO aHor);
}
