using System.Collections;

/// <summary>
/// Sixteen static Hashtable fields with no initializer, so each stays null until assigned
/// elsewhere; reading one before that throws NullReferenceException.
/// </summary>
internal class LookupTables
{
	/// <summary>
	/// Hashtable takes untyped keys and values, so callers must cast entries back.
	/// </summary>
	internal static Hashtable TableOne;

	internal static Hashtable TableTwo;

	internal static Hashtable TableThree;

	internal static Hashtable TableFour;

	internal static Hashtable TableFive;

	internal static Hashtable TableSix;

	internal static Hashtable TableSeven;

	internal static Hashtable TableEight;

	internal static Hashtable TableNine;

	internal static Hashtable TableTen;

	internal static Hashtable TableEleven;

	internal static Hashtable TableTwelve;

	internal static Hashtable TableThirteen;

	internal static Hashtable TableFourteen;

	internal static Hashtable TableFifteen;

	internal static Hashtable TableSixteen;
}
