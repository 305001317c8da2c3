namespace Normetor.FormularTypes
{
    /// <summary>
    /// A school authority, looked up by the district key (Kreisschlüssel) it serves.
    /// </summary>
    public class Schulamt
    {
        public string KreisSchluessel { get; set; }
        public string Name { get; set; }
    }
}
