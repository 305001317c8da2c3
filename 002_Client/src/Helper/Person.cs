/*
 * Distinguishes the two person kinds, Schueler (0) and Lehrer (1).
 */
namespace Client.Helper
{
	public enum Person
	{
		Schueler,
		Lehrer
	}
}
