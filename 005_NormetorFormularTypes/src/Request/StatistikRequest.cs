/*
 * Carries KundeId, Dt, Aktion, Text, FormularId and a nullable Anzahl, and ToString renders all
 * six in one line.
 */
using System;

namespace Normetor.FormularTypes.Request
{
    public class StatistikRequest
    {
        public int KundeId { get; set; }
        public DateTime Dt { get; set; }
        public string Aktion { get; set; }
        public string Text { get; set; }
        public string FormularId { get; set; }
        public int? Anzahl { get; set; }

        public override string ToString()
        {
            // string.Format writes a null argument as empty text, so a null Anzahl yields "Anzahl:
            // " with nothing after it.
            return string.Format("KundeId: {0}, Dt: {1}, Aktion: {2}, Text: {3}, FormularId: {4}, Anzahl: {5}", KundeId, Dt, Aktion, Text, FormularId, Anzahl);
        }
    }
}
