/*
 * Static gateway to the server at Config.ServerUrl. SetProxySettings configures RestClient and
 * also caches the values in static fields, because UpdateLocalFiles creates a new UpdateClient on
 * each call and hands them over again; it has to run first for either to use the proxy.
 * CheckLicense and IssueLicense send the customer number, the licence key and an identifier built
 * from this computer. CheckLicense, TransferEmail and PostStatistics swallow errors, while
 * IssueLicense lets them propagate.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Client.Objects;
using GARRILIX.ExtensionLib;
using GARRILIX.UpdateLib;
using GARRILIX.WebClient;
using Normetor.FormularTypes;
using Normetor.FormularTypes.Request;
using Normetor.FormularTypes.Response;

namespace Client.Helper
{
    /// <summary>
    /// Verbindung zum Welrero-Server (Config.ServerUrl): Formular-Aktualisierung, Lizenz, E-Mail-Adressen und Statistik.
    /// </summary>
    public static class Web
    {
        public enum StartupResult
        {
            FullLicense,
            NoLicense,
            NetworkError
        }

        private static bool _useSystemProxy;
        private static string _proxyAddress;
        private static int? _proxyPort;
        private static bool _useProxyStandardAuthorization;
        private static string _proxyUser;
        private static string _proxyPassword;

        /// <summary>
        /// Trailing slashes are trimmed from Config.ServerUrl, so exactly one slash separates base
        /// and endpoint whether or not the configured URL ends with one.
        /// </summary>
        private static string Url(string endpoint) => Config.ServerUrl.TrimEnd('/') + "/" + endpoint;

        /// <summary>
        /// Übernimmt die Proxy-Einstellungen für die REST-Aufrufe und die Formular-Aktualisierung.
        /// </summary>
        public static void SetProxySettings(NetworkConfig config)
        {
            // Address and port are kept only for a manual proxy, and user and password only for
            // manual authentication; otherwise they are set to null, so values from an earlier
            // call do not survive a change of type.
            var manual = config.ServerType == NetworkConfig.Server.Manual;
            _useSystemProxy = config.ServerType == NetworkConfig.Server.System;
            _proxyAddress = manual ? config.ServerAddress : null;
            _proxyPort = manual ? config.ServerPort : null;
            _useProxyStandardAuthorization = config.AuthType == NetworkConfig.Authentication.Standard;
            _proxyUser = config.AuthType == NetworkConfig.Authentication.Manual ? config.Username : null;
            _proxyPassword = config.AuthType == NetworkConfig.Authentication.Manual ? config.Password : null;
            RestClient.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);
        }

        /// <summary>
        /// Bringt die lokalen Formulardateien auf den Stand des Servers; false, wenn das nicht gelang.
        /// </summary>
        public static bool UpdateLocalFiles(IProgress progress)
        {
            try
            {
                using (var client = new UpdateClient("FormulareBau", Config.GetFormularDirectory(), Config.ServerUrl.TrimEnd('/'), string.Empty, string.Empty, progress))
                {
                    client.SetProxySettings(_useSystemProxy, _proxyAddress, _proxyPort, _useProxyStandardAuthorization, _proxyUser, _proxyPassword);
                    // A non-negative result from DownloadAndSync counts as success. A negative
                    // result, or any exception including one from construction, gives false.
                    return client.DownloadAndSync() >= 0;
                }
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// ComputerIdent is the MD5 extension applied to machine name, OS platform and processor
        /// count joined with "|". It therefore changes when any of these changes, and it is equal
        /// on computers that share all three.
        /// </summary>
        private static Lizenz DieserComputer(int kundeId, string lizenzKey) => new Lizenz
        {
            KundeId = kundeId,
            LizenzKey = lizenzKey,
            ComputerName = Environment.MachineName,
            ComputerIdent = (Environment.MachineName + "|" + Environment.OSVersion.Platform + "|" + Environment.ProcessorCount).MD5(),
        };

        /// <summary>
        /// Prüft die Lizenz beim Server (Startup2); paketIds sind die lizenzierten Pakete. Jeder Fehler ist NetworkError.
        /// </summary>
        public static StartupResult CheckLicense(int kundeId, string lizenzKey, string[] mails, out string paketIds)
        {
            paketIds = null;
            try
            {
                var computer = DieserComputer(kundeId, lizenzKey);
                var response = RestClient.Post<LizenzResponse>(Url(WebEndpoints.FuncStartup2), new StartupRequest
                {
                    KundeId = kundeId,
                    LizenzKey = lizenzKey,
                    ComputerName = computer.ComputerName,
                    ComputerIdent = computer.ComputerIdent,
                    Mails = mails,
                });
                // A null answer counts as a network error and leaves paketIds null, as does any
                // exception caught below.
                if (response == null) return StartupResult.NetworkError;
                paketIds = response.PaketIds;
                // Result alone decides between full and no licence; paketIds is taken from the
                // response in both cases.
                return response.Result ? StartupResult.FullLicense : StartupResult.NoLicense;
            }
            catch
            {
                return StartupResult.NetworkError;
            }
        }

        /// <summary>
        /// Registriert diesen Computer für die Lizenz (Register2).
        /// </summary>
        public static LizenzResponse IssueLicense(int kundeId, string lizenzKey) =>
            RestClient.Post<LizenzResponse>(Url(WebEndpoints.FuncRegister2), DieserComputer(kundeId, lizenzKey));

        /// <summary>
        /// Überträgt die E-Mail-Adressen der Bauvorhaben; Fehler bleiben hier.
        /// </summary>
        public static void TransferEmail(int kundeId, string[] mails)
        {
            try
            {
                // The response is not inspected, so a failed transfer is not reported to the
                // caller.
                RestClient.Post<SimpleResponse>(Url(WebEndpoints.FuncEmailTransfer), new EmailTransferRequest { KundeId = kundeId, Mails = mails });
            }
            catch
            {
            }
        }

        /// <summary>
        /// Sendet einen Statistik-Eintrag im Hintergrund; ohne Lizenz mit Kundennummer 0. Fehler bleiben hier.
        /// </summary>
        public static void PostStatistics(string aktion, int? kundeId, string text, string formularId = null, int? userPersons = null)
        {
            try
            {
                // A missing customer number is sent as 0, and the timestamp is local time from
                // DateTime.Now.
                var request = new StatistikRequest { KundeId = kundeId ?? 0, Dt = DateTime.Now, Aktion = aktion, Text = text, FormularId = formularId, Anzahl = userPersons };
                // The post is not awaited. The continuation runs only on failure and reads
                // t.Exception, which marks the fault as observed so it is not reported as an
                // unobserved task exception.
                RestClient.PostWithoutAnswerAsync(Url(WebEndpoints.FuncStatistik), request).ContinueWith(t => t.Exception, TaskContinuationOptions.OnlyOnFaulted);
            }
            catch
            {
            }
        }
    }
}
