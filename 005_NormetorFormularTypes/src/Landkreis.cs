/*
 * Holds one row of six fields: PLZ and Ort, plus the KreisSchluessel and Kreis pair and the
 * LaenderSchluessel and Bundesland pair. Every field is a string, so values are kept exactly as
 * supplied text.
 */
namespace Normetor.FormularTypes
{
    public class Landkreis
    {
        public string PLZ { get; set; }
        public string Ort { get; set; }
        public string KreisSchluessel { get; set; }
        public string Kreis { get; set; }
        public string LaenderSchluessel { get; set; }
        public string Bundesland { get; set; }
    }
}
