namespace Normetor.FormularTypes.Request
{
    /// <summary>
    /// The customer's e-mail addresses; the server replaces its stored list.
    /// </summary>
    public class EmailTransferRequest
    {
        public int KundeId { get; set; }
        public string[] Mails { get; set; }
    }
}
