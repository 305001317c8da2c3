namespace Normetor.FormularTypes.Request
{
    /// <summary>
    /// Licence check at program start (Startup2): the licence as Lizenz holds it, plus the customer's e-mail addresses.
    /// </summary>
    public class StartupRequest
    {
        public int KundeId { get; set; }
        public string LizenzKey { get; set; }
        public string ComputerName { get; set; }
        public string ComputerIdent { get; set; }
        /// <summary>
        /// Entries may be null (a Bauvorhaben without address).
        /// </summary>
        public string[] Mails { get; set; }
    }
}
