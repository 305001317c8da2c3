/*
 * Reads app settings and decides where the client keeps its data: in a terminal-server session
 * under the per-user local application data path in a subfolder named after CLIENTNAME, otherwise
 * under the all-users program data path. The forms folder and the demo marker file both live in
 * that directory, and GetDemoDaysLeft counts a 30-day period from its first call.
 */
using System;
using System.Configuration;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace Client.Helper {
    internal static class Config {

        /// <summary>
        /// Both settings are read on every access, and a key missing from appSettings yields null.
        /// </summary>
        internal static string ServerUrl => ConfigurationManager.AppSettings["ServerUrl"];
        internal static string BonusformularGruppe => ConfigurationManager.AppSettings["BonusformularGruppe"];

        /// <summary>
        /// With CLIENTNAME unset, the empty string adds no path segment, so every session of that
        /// user shares one folder.
        /// </summary>
        internal static DirectoryInfo GetDataDirectory() => new DirectoryInfo(SystemInformation.TerminalServerSession 
            ? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), @"NormetorVerlag", Environment.GetEnvironmentVariable("CLIENTNAME") ?? string.Empty) // Terminalserver-/Citrixumgebung -> User AppData
            : Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), @"NormetorVerlag")); // normale Umgebung -> ProgramData
        internal static string CommonDataDirectory => Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), @"NormetorVerlag");
        internal static string GetFormularDirectory() => Path.Combine(GetDataDirectory().FullName, @"Formulare");

        internal static bool IsLicensed { get; set; }

        /// <summary>
        /// How many Days left? First call => 30 Days left
        /// </summary>
        internal static int GetDemoDaysLeft() {
            // The directory is created before the marker file is used, and the file stores
            // DateTime.ToBinary of the first call as text. Example: a first call 10.7 days ago
            // gives floor 10 and 20 days left, and after 30 days the result stays 0. File content
            // that is not an integer makes Int64.Parse throw.
            var info = GetDataDirectory();
            var path = Path.Combine(info.FullName, @"histBau.qty");
            info.Create();

            if (File.Exists(path)) {
                var firstTimeUse = DateTime.FromBinary(Int64.Parse(File.ReadAllText(path, Encoding.UTF8)));
                return Math.Max(0, 30 - (int) Math.Floor((DateTime.Now - firstTimeUse).TotalDays));
            } else {
                File.WriteAllText(path, $"{DateTime.Now.ToBinary()}", Encoding.UTF8);
                return 30;
            }
        }
    }
}
