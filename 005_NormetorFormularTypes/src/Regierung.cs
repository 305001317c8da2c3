namespace Normetor.FormularTypes
{
    /// <summary>
    /// A government district (Regierungsbezirk), looked up by its district key.
    /// </summary>
    public class Regierung
    {
        public string BezirksSchluessel { get; set; }
        public string Name { get; set; }
    }
}
