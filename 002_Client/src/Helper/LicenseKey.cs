using System.Text.RegularExpressions;

namespace Normetor.FormularClient
{
    /// <summary>
    /// Ein Lizenzschlüssel in der Form der Eingabemaske (AAA-AAA-AA-AAA-AAAAA-AAA). Ob er gilt, entscheidet der Server.
    /// </summary>
    public class LicenseKey
    {
        private static readonly Regex Form = new Regex(@"\A[A-Z0-9]{3}-[A-Z0-9]{3}-[A-Z0-9]{2}-[A-Z0-9]{3}-[A-Z0-9]{5}-[A-Z0-9]{3}\z");

        private LicenseKey(string key)
        {
            Key = key;
        }

        public string Key { get; }

        /// <summary>
        /// Der Schlüssel, wenn er die Form der Maske hat, sonst null.
        /// </summary>
        public static LicenseKey CheckLicense(string key) => key != null && Form.IsMatch(key) ? new LicenseKey(key) : null;
    }
}
