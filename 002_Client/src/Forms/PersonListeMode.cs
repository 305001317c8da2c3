/*
 * Chooses a Schueler or Lehrer list; None sits at 999, apart from 0 and 1.
 */
namespace Client.Forms
{
	public enum PersonListeMode
	{
		Schueler,
		Lehrer,
		None = 999
	}
}
