/*
 * Chooses whether data is stored in the database or in a file.
 */
namespace Client.Helper
{
	public enum SaveForm
	{
		Database,
		File
	}
}
