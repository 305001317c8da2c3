using System;
using System.Collections.Generic;
using System.Configuration;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Reflection;
using Client.Helper;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// Der Server-Stand-in auf dem Port, den ServerUrl der Tests nennt, mit eigenem Datenordner.
    /// </summary>
    public class ServerFixture : IDisposable
    {
        private Process _server;

        public ServerFixture()
        {
            // Wie beim Programm gibt es eine Einstiegs-Assembly (fStart zeigt ihr Erstellungsdatum).
            if (Assembly.GetEntryAssembly() == null) AppDomain.CurrentDomain.ExecuteAssembly(typeof(ServerFixture).Assembly.Location);
            Port = new Uri(Config.ServerUrl).Port;
            DatenOrdner = Path.Combine(Path.GetTempPath(), "WelreroTest_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(DatenOrdner, "forms"));
            foreach (var datei in Directory.GetFiles(Path.Combine(TestOrdner, "data", "forms")))
                File.Copy(datei, Path.Combine(DatenOrdner, "forms", Path.GetFileName(datei)));
            Starten();
        }

        public static string TestOrdner => Path.GetDirectoryName(typeof(ServerFixture).Assembly.Location);

        public int Port { get; }
        public string DatenOrdner { get; }

        public void Starten()
        {
            _server = Process.Start(new ProcessStartInfo("mono", $"WelreroServer.exe {Port} \"{DatenOrdner}\"")
            {
                WorkingDirectory = TestOrdner,
                UseShellExecute = false,
                RedirectStandardOutput = true,
            });
            // Der Server meldet sich, sobald er lauscht.
            while (!_server.StandardOutput.ReadLine().StartsWith("Welrero-Server")) { }
        }

        public void Beenden()
        {
            if (!_server.HasExited) _server.Kill();
            _server.WaitForExit();
        }

        public string[] Statistik() => File.Exists(Path.Combine(DatenOrdner, "statistik.jsonl")) ? File.ReadAllLines(Path.Combine(DatenOrdner, "statistik.jsonl")) : new string[0];

        /// <summary>Löscht Datenbank und Formulardateien des Clients: der nächste Start ist ein erster Start.</summary>
        public static void FrischeDaten()
        {
            System.Data.SQLite.SQLiteConnection.ClearAllPools();
            var dir = Config.GetDataDirectory();
            if (dir.Exists) dir.Delete(true);
        }

        public void Dispose()
        {
            Beenden();
            Directory.Delete(DatenOrdner, true);
        }
    }

    public static class Program
    {
        public static void Main()
        {
        }
    }

    [CollectionDefinition("Programm")]
    public class ProgrammCollection : ICollectionFixture<ServerFixture> { }

    /// <summary>
    /// Bedient modale Fenster, die während einer Aktion erscheinen: jedes neue Fenster geht an den Handler
    /// (Vorgabe: Texte merken und schließen).
    /// </summary>
    public static class Dialoge
    {
        public static List<Form> Gesehen { get; } = new List<Form>();
        public static List<string> Texte { get; } = new List<string>();

        public static T Ausfuehren<T>(Func<T> aktion, Func<Form, bool> handler = null)
        {
            Gesehen.Clear();
            Texte.Clear();
            var vorher = new HashSet<Form>(Application.OpenForms.Cast<Form>());
            Exception fehler = null;
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (var f in Application.OpenForms.Cast<Form>().ToArray())
                    {
                        if (vorher.Contains(f) || Gesehen.Contains(f) || !f.Visible || !f.Modal) continue;
                        Gesehen.Add(f);
                        Texte.Add(string.Join("|", new[] { f.Text }.Concat(AlleControls(f).Select(c => c.Text))));
                        // Außerhalb des Timer-Ereignisses, damit der Timer auch in verschachtelten Dialogen weiterläuft.
                        f.BeginInvoke((Action)(() =>
                        {
                            try
                            {
                                if (handler == null || !handler(f)) Schliessen(f);
                            }
                            catch (Exception ex)
                            {
                                // Ein Fehler im Handler schließt das Fenster und kommt nach der Aktion zum Test zurück.
                                fehler = fehler ?? ex;
                                Schliessen(f);
                            }
                        }));
                    }
                };
                timer.Start();
                var ergebnis = aktion();
                if (fehler != null) throw new Exception("Fehler im Dialog: " + fehler, fehler);
                return ergebnis;
            }
        }

        /// <summary>Schließt das Fenster, wie es ein Benutzer täte: mit seiner Abbrechen-Schaltfläche, sonst über das Fenstermenü.</summary>
        public static void Schliessen(Form f)
        {
            if (f.CancelButton != null) f.CancelButton.PerformClick();
            else f.Close();
        }

        public static void Ausfuehren(Action aktion, Func<Form, bool> handler = null) => Ausfuehren(() => { aktion(); return 0; }, handler);

        public static IEnumerable<Control> AlleControls(Control c) => c.Controls.Cast<Control>().SelectMany(x => new[] { x }.Concat(AlleControls(x)));

        /// <summary>Klickt im TaskDialog die Schaltfläche mit dem Ergebnis (Yes, No, Ok, Cancel).</summary>
        public static bool Klicke(Form f, string name)
        {
            var b = AlleControls(f).OfType<Button>().FirstOrDefault(x => x.Name == name);
            if (b == null) return false;
            b.PerformClick();
            return true;
        }

        /// <summary>Lässt die Nachrichtenschleife laufen, bis die Bedingung gilt.</summary>
        public static bool Warten(Func<bool> bedingung, int sekunden = 20)
        {
            var ende = DateTime.Now.AddSeconds(sekunden);
            while (DateTime.Now < ende && !bedingung())
            {
                Application.DoEvents();
                System.Threading.Thread.Sleep(20);
            }
            return bedingung();
        }
    }
}
