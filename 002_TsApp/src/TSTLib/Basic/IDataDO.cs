namespace TSTLib.Basic
{
    /// <summary>
    /// A survey record as shown in the text box; its ToString is the text.
    /// </summary>
    public interface IDataDO
    {
    }
}
