/*
 * Keys for stored system settings, read and written through IDb.GetSetting and SaveSetting.
 */
namespace Client.Helper
{
	public enum SystemSetting
	{
		AutoFill,
		SaveForm,
		LicenseValidOnNetworkError,
		LastHistoryDate
	}
}
