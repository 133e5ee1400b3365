/*
 * Plain integer enums for the TWAIN values used with IImTwain: Capabilities gives the capability
 * number passed to GetCapability, NegotiateCapability and SetCapability, DataTypes gives the item
 * type code that GetCapability reports and SetCapability takes, and the other enums give the
 * values that single capabilities hold. Casting an int that matches no member still gives a value
 * of the enum type, since C# does not limit an enum to its members.
 */
namespace ImTwain80
{
	/// <summary>
	/// TWAIN capability numbers. Acquire shows the names to the user with underscores as spaces, so
	/// each value has one member.
	/// </summary>
	public enum Capabilities
	{
		/// <summary>
		/// Numbers below 0x8000 are standard TWAIN capability codes, and the last member sits in
		/// the custom range above them.
		/// </summary>
		Pixel_Type = 0x0101,
		Unit = 0x0102,
		Feeder_Enabled = 0x1002,
		Auto_Feed = 0x1007,
		Indicators = 0x100B,
		Duplex = 0x1012,
		Duplex_Enabled = 0x1013,
		Language = 0x102C,
		Auto_Bright = 0x1100,
		Brightness = 0x1101,
		Contrast = 0x1103,
		Orientation = 0x1110,
		ICAP_PHYSICALWIDTH = 0x1111,
		ICAP_PHYSICALHEIGHT = 0x1112,
		ICAP_FRAMES = 0x1114,
		X_Resolution = 0x1118,
		Y_Resolution = 0x1119,
		Pixel_Flavor = 0x111F,
		Custom_Paper_Size = 0x1122,
		Bit_Depth_Reduction = 0x112C,
		/// <summary>
		/// The control's own capability that takes a whole layout.
		/// </summary>
		Icap_Custom_Paper_Size = 0x8102
	}

	/// <summary>
	/// TWAIN item types.
	/// </summary>
	public enum DataTypes
	{
		/// <summary>
		/// The codes run from 0 to 12 with no gap, so every DataType code in that range has a
		/// member.
		/// </summary>
		Int8 = 0,
		Int16 = 1,
		Int32 = 2,
		UInt8 = 3,
		UINT16 = 4,
		UInt32 = 5,
		Bool = 6,
		Fix32 = 7,
		FRAME = 8,
		Str32 = 9,
		Str64 = 10,
		Str128 = 11,
		String_ = 12
	}

	/// <summary>
	/// Transfer mechanisms.
	/// </summary>
	public enum Transfer
	{
		Native = 0,
		File = 1,
		memoryXfer = 2
	}

	public enum Units
	{
		Inches = 0,
		Centimeters = 1,
		Picas = 2,
		Points = 3,
		Twips = 4,
		Pixels = 5
	}

	public enum PixelTypes
	{
		TWPT_BW = 0,
		TWPT_GRAY = 1,
		TWPT_RGB = 2,
		TWPT_PALETTE = 3,
		TWPT_CMY = 4,
		TWPT_CMYK = 5,
		TWPT_YUV = 6,
		TWPT_YUVK = 7,
		TWPT_CIEXYZ = 8
	}

	public enum PaperSizes
	{
		/// <summary>
		/// Value 8 has no member: B6 = 7 is followed by US_Ledger = 9.
		/// </summary>
		None = 0,
		A4_Letter = 1,
		B5_Letter = 2,
		US_Letter = 3,
		US_Legal = 4,
		A5 = 5,
		B4 = 6,
		B6 = 7,
		US_Ledger = 9,
		US_Executive = 10,
		A3 = 11,
		B3 = 12,
		A6 = 13,
		C4 = 14,
		C5 = 15,
		C6 = 16
	}

	public enum Languages
	{
		Danish = 0,
		Dutch = 1,
		English = 2,
		French_Canadian = 3,
		Finnish = 4,
		French = 5,
		German = 6,
		Icelandic = 7,
		Italian = 8,
		Norwegian = 9,
		Portuguese = 10,
		Spanish = 11,
		Swedish = 12,
		US_English = 13
	}

	public enum Duplex_Options
	{
		None = 0,
		One_Pass = 1,
		Two_Pass = 2
	}

	public enum Orientation_Options
	{
		Portrait = 0,
		Rotate_90 = 1,
		Rotate_180 = 2,
		Landscape = 3
	}

	public enum BitDepthReduction
	{
		Threshold = 0,
		Halftone = 1,
		Custom_Halftone = 2,
		Diffusion = 3
	}

	public enum PixelFlavor
	{
		Chocolate = 0,
		Vanilla = 1
	}
}
