/*
 * Holds a Text entry stamped with DateTime Dt, keyed by HistorieId and carrying an integer
 * KundeId.
 */
using System;

namespace Normetor.FormularTypes
{
    public class Historie
    {
        public int HistorieId { get; set; }
        public int KundeId { get; set; }
        public DateTime Dt { get; set; }
        public string Text { get; set; }
    }
}
