/*
 * Plain data holder with two integer ids and two strings, and no logic.
 */
namespace Normetor.FormularTypes
{
    public class Feld
    {
        public int FeldId { get; set; }
        public int FeldTypId { get; set; }
        public string Name { get; set; }
        public string Beschreibung { get; set; }
    }
}
