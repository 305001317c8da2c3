/*
 * Holds an Alias and Wert string pair, and FeldId has the same name and type as Feld.FeldId.
 */
namespace Normetor.FormularTypes
{
    public class FeldAlias
    {
        public int FeldAliasId { get; set; }
        public int FeldId { get; set; }
        public string Alias { get; set; }
        public string Wert { get; set; }
    }
}
