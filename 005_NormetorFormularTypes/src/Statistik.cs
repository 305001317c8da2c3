/*
 * Mirrors the six fields of StatistikRequest and adds a StatistikId and a FormularAlias string.
 */
using System;

namespace Normetor.FormularTypes
{
    public class Statistik
    {
        public int StatistikId { get; set; }
        public int KundeId { get; set; }
        public string Aktion { get; set; }
        public string Text { get; set; }
        public DateTime Dt { get; set; }
        public string FormularId { get; set; }
        public string FormularAlias { get; set; }
        /// <summary>
        /// Anzahl stays nullable as in StatistikRequest, so entries without a value keep null.
        /// </summary>
        public int? Anzahl { get; set; }
    }
}
