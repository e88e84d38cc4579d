using System.Collections;

/// <summary>
/// The decoder's pattern tables, which BarcodeDecoder fills on its first read; the last three
/// stay unused.
/// </summary>
internal class LookupTables
{
	/// <summary>
	/// Code 39's characters keyed by their element widths, 1 for narrow and 2 for wide.
	/// </summary>
	internal static Hashtable Code39Patterns;

	internal static Hashtable FullAsciiPairs;

	internal static Hashtable Code128Patterns;

	internal static Hashtable Code93Patterns;

	internal static Hashtable UpcEanLCodes;

	internal static Hashtable UpcEanGCodes;

	internal static Hashtable UpcEanRCodes;

	internal static Hashtable Ean13FirstDigits;

	internal static Hashtable UpcESystemAndCheck;

	internal static Hashtable TwoOfFiveDigits;

	internal static Hashtable CodabarPatterns;

	internal static Hashtable Code11Patterns;

	internal static Hashtable MsiPatterns;

	internal static Hashtable TableFourteen;

	internal static Hashtable TableFifteen;

	internal static Hashtable TableSixteen;
}
