/*
 * Holds a KundeId and a Name, with nullable Beginn and Ende dates that either may be null.
 */
using System;

namespace Normetor.FormularTypes
{
    public class Kunde
    {
        public int KundeId { get; set; }
        public string Name { get; set; }
        public DateTime? Beginn { get; set; }
        public DateTime? Ende { get; set; }
    }
}
