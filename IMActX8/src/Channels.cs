/*
 * Bit flags for colour channels; All (7) equals Red|Green|Blue, that is 4|2|1.
 */
namespace IMActX8
{
	public enum Channels
	{
		Red = 4,
		Green = 2,
		Blue = 1,
		All = 7
	}
}
