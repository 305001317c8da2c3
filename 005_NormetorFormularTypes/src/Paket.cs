/*
 * Holds an integer PaketId and a Name, and FormularPaket carries a PaketId of the same type.
 */
namespace Normetor.FormularTypes
{
    public class Paket
    {
        public int PaketId { get; set; }
        public string Name { get; set; }
     }
}
