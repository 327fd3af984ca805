namespace NTS310_330.Road.LineFrm
{
    /// <summary>
    /// Callback that receives a new horizontal item to add to a data source.
    /// </summary>
    public delegate void AddHalDataSourceHandle(HalLineItemDO aHor);
}
