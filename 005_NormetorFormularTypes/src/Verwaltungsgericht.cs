namespace Normetor.FormularTypes
{
    /// <summary>
    /// An administrative court, looked up by the district key (Bezirksschlüssel) it serves.
    /// </summary>
    public class Verwaltungsgericht
    {
        public string BezirksSchluessel { get; set; }
        public string Name { get; set; }
    }
}
