/*
 * Lists print destinations, including combinations of server, database and cloud.
 */
namespace SyleNex
{
	public enum PrintMode
	{
		Direct = 0,
		/// <summary>
		/// Shares 0 with Direct, so the two compare equal.
		/// </summary>
		DoNotSave = 0,
		Server = 1,
		Database = 2,
		Cloud = 3,
		ServerDatabase = 4,
		ServerCloud = 5,
		ServerDatabaseCloud = 6
	}
}
