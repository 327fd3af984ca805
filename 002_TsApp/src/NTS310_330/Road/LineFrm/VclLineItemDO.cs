namespace NTS310_330.Road.LineFrm
{
	/// <summary>
	/// One point of a vertical alignment. Every value is kept as text.
	/// </summary>
	public class VclLineItemDO
	{
		public string Mileage { get; set; }

		public string Height { get; set; }

		public string Length { get; set; }

		public string Uid { get; set; }
	}
}
