/*
 * Plain data holder for one line item: eleven string values and a HorLineItemEnum flag, each
 * behind a property that reads or writes its backing field directly. Nothing is parsed, validated
 * or computed here, so callers must convert and check the strings themselves.
 */
using System.Windows.Forms;
namespace NTS310_330.Road.LineFrm
{
	public class HalLineItemDO
	{
		/// <summary>
		/// Holds Start (value 0) until set, because enum fields start at zero.
		/// </summary>
		private HorLineItemEnum itemFlag;

		private string startMileage;

		private string startN;

		private string startE;

		private string angle;

		private string lineLength;

		private string arcRadius;

		private string arcLength;

		private string spParam;

		private string spStartRadius;

		private string spEndRadius;

		private string uid;

		public string StartMileage
		{
			get
			{
				return this.startMileage;
			}
			set
			{
				this.startMileage = value;
			}
		}

		public string StartN
		{
			get
			{
				return this.startN;
			}
			set
			{
				this.startN = value;
			}
		}

		public string StartE
		{
			get
			{
				return this.startE;
			}
			set
			{
				this.startE = value;
			}
		}

		public string Angle
		{
			get
			{
				return this.angle;
			}
			set
			{
				this.angle = value;
			}
		}

		/// <summary>
		/// Unlike the other properties this is internal, so only code in the same assembly can read
		/// or change the flag.
		/// </summary>
		internal HorLineItemEnum ItemFlag
		{
			get
			{
				return this.itemFlag;
			}
			set
			{
				this.itemFlag = value;
			}
		}

		public string LineLength
		{
			get
			{
				return this.lineLength;
			}
			set
			{
				this.lineLength = value;
			}
		}

		public string ArcRadius
		{
			get
			{
				return this.arcRadius;
			}
			set
			{
				this.arcRadius = value;
			}
		}

		public string ArcLength
		{
			get
			{
				return this.arcLength;
			}
			set
			{
				this.arcLength = value;
			}
		}

		public string SpParam
		{
			get
			{
				return this.spParam;
			}
			set
			{
				this.spParam = value;
			}
		}

		public string SpStartRadius
		{
			get
			{
				return this.spStartRadius;
			}
			set
			{
				this.spStartRadius = value;
			}
		}

		public string SpEndRadius
		{
			get
			{
				return this.spEndRadius;
			}
			set
			{
				this.spEndRadius = value;
			}
		}

		/// <summary>
		/// Like every string here it stays null until assigned, and nothing checks that it is
		/// unique.
		/// </summary>
		public string Uid
		{
			get
			{
				return this.uid;
			}
			set
			{
				this.uid = value;
			}
		}
	}
}
