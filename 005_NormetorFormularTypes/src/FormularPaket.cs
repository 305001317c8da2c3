/*
 * Pairs a string FormularId with an integer PaketId and carries no logic.
 */
namespace Normetor.FormularTypes
{
    public class FormularPaket
    {
        public string FormularId { get; set; }
        public int PaketId { get; set; }
    }
}
