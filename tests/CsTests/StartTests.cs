/*
 * Tests the client's startup and main window against a test server that a shared ServerFixture
 * runs. The areas covered are license handling in the start form's Init (with and without the
 * server), the Web calls when a license is refused or the network fails, launching Client.exe
 * twice under mono, the license key mask, and the main window's toolbar. Actions that may show
 * dialogs run through Dialoge.Ausfuehren, and the tests then inspect Dialoge.Texte and
 * Dialoge.Gesehen. Tests that stop the server restart it in a finally block, so later tests find
 * it running again.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Client.Database;
using Client.Forms;
using Client.Helper;
using Client.Interfaces;
using Normetor.FormularClient;
using Normetor.FormularTypes;
using Xunit;

namespace CsTests
{
    /// <summary>
    /// xUnit runs the tests of one collection one after another and gives them the same fixture
    /// instance. This matters because these tests stop the server and reset the shared data.
    /// </summary>
    [Collection("Programm")]
    public class StartTests
    {
        private readonly ServerFixture _server;

        /// <summary>
        /// xUnit injects the collection's ServerFixture here.
        /// </summary>
        public StartTests(ServerFixture server)
        {
            _server = server;
        }

        [Fact]
        public void Init_AktualisiertImportiertUndLaeuftOhneLizenzAlsDemo_OhneServerMitMeldung()
        {
            ServerFixture.FrischeDaten();
            // A license is stored before Init, yet the checks below expect no license data
            // afterwards, a demo state, and a START statistic with KundeId 0.
            new Db(false).UpdateLizenzData(4711, "Bauamt", "ABC-DEF-GH-IJK-LMNOP-QRS", null, "1");
            // Counts the statistic lines that already exist, so the check below only looks at
            // lines written by this start.
            int vorher = _server.Statistik().Length;

            IDb db;
            using (var start = new fStart())
                db = Dialoge.Ausfuehren(() => start.Init(false));
            Assert.Empty(Dialoge.Texte);
            Assert.True(File.Exists(Path.Combine(Config.GetFormularDirectory(), "FormulareBau", "Files", "BA-01.pdf.crypt")));
            Assert.Equal(3, db.GetGruppen().Count());
            Assert.Equal("Antrag auf Baugenehmigung", db.GetFormularById("BA-01").Name);
            Assert.Null(db.GetLizenzData());
            Assert.False(Config.IsLicensed);
            // The START entry is polled through Dialoge.Warten rather than checked once, so a
            // statistic line written after Init returns still counts.
            Assert.True(Dialoge.Warten(() => _server.Statistik().Skip(vorher).Any(l => l.Contains("\"Aktion\":\"START\"") && l.Contains("\"KundeId\":0"))));

            // Eine gespeicherte Lizenz, zuletzt vor 40 Tagen geprüft (der Test entfernt dafür das Passwort wie -removeDbPassword).
            db = new Db(true);
            db.UpdateLizenzData(4711, "Bauamt", "ABC-DEF-GH-IJK-LMNOP-QRS", null, "1");
            // Moves the last check 40 days back, past the 30 days named in the later message.
            // While the server is stopped, this start must keep the license and show the
            // unreachable-server message.
            LetztePruefungVerschieben(-40);
            _server.Beenden();
            db.ImportServerData(new Gruppe[0], null, null, null, null, null);
            try
            {
                using (var start = new fStart())
                    db = Dialoge.Ausfuehren(() => start.Init(false));
                Assert.Contains(Dialoge.Texte, t => t.Contains("Der Welrero-Server konnte nicht erreicht werden!"));
                Assert.Equal(3, db.GetGruppen().Count());
                // Der erste Start ohne Server beginnt einen neuen Zeitraum; ist auch der um, wird die Lizenz gelöscht.
                Assert.True(Config.IsLicensed);
                // Shifting by another 31 days pushes past the 30-day limit again, so this start
                // must delete the license and report it.
                LetztePruefungVerschieben(-31);
                using (var start = new fStart())
                    db = Dialoge.Ausfuehren(() => start.Init(false));
                Assert.Contains(Dialoge.Texte, t => t.Contains("seit mehr als 30 Tagen kein Kontakt"));
                Assert.Null(db.GetLizenzData());
                Assert.False(Config.IsLicensed);
            }
            finally
            {
                // Restarting in finally keeps a failed assertion from leaving the other tests
                // without a server.
                _server.Starten();
            }
        }

        /// <summary>Verschiebt das gespeicherte Datum der letzten Lizenzprüfung in der Datenbank ohne Passwort.</summary>
        private static void LetztePruefungVerschieben(int tage)
        {
            // Opens the database file directly without a password. This only works because
            // Db(true) above stored it without one.
            using (var con = new System.Data.SQLite.SQLiteConnection("Data Source=" + Path.Combine(Config.GetDataDirectory().FullName, "FormulareBau.db")))
            using (var cmd = new System.Data.SQLite.SQLiteCommand("UPDATE Lizenz SET LastCheck = datetime(LastCheck, @tage)", con))
            {
                con.Open();
                // SQLite's datetime modifier takes text such as "-40 days"; for tage = -40 the
                // concatenation gives exactly that.
                cmd.Parameters.AddWithValue("@tage", tage + " days");
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void Web_LizenzAbgelehntOderNetzwerkfehler_MailsUndStatistikWerfenNie()
        {
            // The null entry in the address list must not break the refused license check, and the
            // TransferEmail call below must still deliver the other addresses.
            Assert.Equal(Web.StartupResult.NoLicense, Web.CheckLicense(5, "ABC-DEF-GH-IJK-LMNOP-QRS", new[] { "a@bau.de", null }, out _));
            Assert.False(Web.IssueLicense(5, "ABC-DEF-GH-IJK-LMNOP-QRS").Result);
            Web.TransferEmail(5, new[] { "a@bau.de", null, "b@bau.de" });
            Assert.Contains("b@bau.de", File.ReadAllText(Path.Combine(_server.DatenOrdner, "mails.json")));

            _server.Beenden();
            try
            {
                // With the server down, CheckLicense must report NetworkError and return null
                // packages. IssueLicense may throw, but TransferEmail and PostStatistics must
                // return normally.
                Assert.Equal(Web.StartupResult.NetworkError, Web.CheckLicense(5, "ABC-DEF-GH-IJK-LMNOP-QRS", null, out var pakete));
                Assert.Null(pakete);
                Assert.ThrowsAny<Exception>(() => Web.IssueLicense(5, "ABC-DEF-GH-IJK-LMNOP-QRS"));
                Web.TransferEmail(5, null);
                Web.PostStatistics("START", null, "ohne Server");
                Assert.False(Web.UpdateLocalFiles(null));
            }
            finally
            {
                _server.Starten();
            }
        }

        [Fact]
        public void ZweiterStart_BeendetSichUndLaesstDenErstenLaufen()
        {
            ServerFixture.FrischeDaten();
            // Both processes use the same start info, so the second is an identical second launch
            // in the same folder.
            var info = new System.Diagnostics.ProcessStartInfo("mono", "Client.exe") { WorkingDirectory = ServerFixture.TestOrdner, UseShellExecute = false };
            using (var erster = System.Diagnostics.Process.Start(info))
            {
                try
                {
                    // Gives the first instance 15 seconds to come up before the second one starts.
                    System.Threading.Thread.Sleep(15000);
                    Assert.False(erster.HasExited);
                    using (var zweiter = System.Diagnostics.Process.Start(info))
                    {
                        // The second instance must end by itself within 30 seconds with exit code
                        // 0, and the first must still be running afterwards.
                        Assert.True(zweiter.WaitForExit(30000));
                        Assert.Equal(0, zweiter.ExitCode);
                    }
                    Assert.False(erster.HasExited);
                }
                finally
                {
                    // The first instance is killed in every case, so no client process outlives
                    // the test.
                    erster.Kill();
                }
            }
        }

        [Fact]
        public void LicenseKey_PrueftNurDieFormDerMaske()
        {
            // A key that passes the check is returned with its Key intact. The mask has groups of
            // 3-3-2-3-5-3 characters; digits pass, while lowercase letters, wrong group lengths
            // and null give null.
            Assert.Equal("ABC-DEF-GH-IJK-LMNOP-QRS", LicenseKey.CheckLicense("ABC-DEF-GH-IJK-LMNOP-QRS").Key);
            Assert.NotNull(LicenseKey.CheckLicense("A1B-2C3-D4-E5F-6G7H8-9IJ"));
            Assert.Null(LicenseKey.CheckLicense("-----"));
            Assert.Null(LicenseKey.CheckLicense("ABC-DEF-GH-IJK-LMNOP-QR"));
            Assert.Null(LicenseKey.CheckLicense("abc-def-gh-ijk-lmnop-qrs"));
            Assert.Null(LicenseKey.CheckLicense("ABCD-EF-GH-IJK-LMNOP-QRS"));
            Assert.Null(LicenseKey.CheckLicense(null));
        }

        /// <summary>
        /// Clicks the toolbar item and passes handler to Dialoge.Ausfuehren, where it acts on the
        /// dialogs the click opens.
        /// </summary>
        internal static void Werkzeug(Form main, string key, Func<Form, bool> handler = null)
        {
            var item = WerkzeugItem(main, key);
            Dialoge.Ausfuehren(() => item.PerformClick(), handler);
        }

        internal static string Beschriftung(Form main, string key) => WerkzeugItem(main, key).Text;

        /// <summary>Das Werkzeug der Symbolleisten des Fensters mit dem Schlüssel.</summary>
        internal static ToolStripItem WerkzeugItem(Form f, string key) =>
            Dialoge.AlleControls(f).OfType<ToolStrip>().SelectMany(t => t.Items.Cast<ToolStripItem>()).Single(i => i.Name == key);

        [Fact]
        public void Main_WerkzeugeOeffnenIhreFensterUndAendernDieEinstellungen()
        {
            ServerFixture.FrischeDaten();
            var db = new Db(false);
            using (var main = new fMain(db, null, null))
            {
                main.Show();
                Werkzeug(main, "Proxy");
                // Dialoge.Gesehen.Single() requires each tool to open exactly one window.
                Assert.IsType<fProxy>(Dialoge.Gesehen.Single());
                Werkzeug(main, "Lizenz");
                Assert.IsType<fRegisterLicense>(Dialoge.Gesehen.Single());
                Werkzeug(main, "Programminformation");
                Assert.IsType<fAboutBox>(Dialoge.Gesehen.Single());
                Assert.Contains("Demoversion", Dialoge.Texte.Single());

                // After one click autofill must be off and the button text must follow the
                // setting.
                Werkzeug(main, "Autofill");
                Assert.False(db.IsAutofillActive());
                Assert.Equal("Autofill aus", Beschriftung(main, "Autofill"));
                Werkzeug(main, "Speichern");
                Assert.Equal(SaveForm.File, db.GetSaveFormSetting());
                Assert.Equal("Speichern in Datei", Beschriftung(main, "Speichern"));

                db.SaveAutofillVorschlag("Ort", "Bonn");
                // Answering No must keep the stored suggestion; only Yes deletes it.
                Werkzeug(main, "AutofillLoeschen", f => Dialoge.Klicke(f, "No"));
                Assert.Single(db.GetAutofillVorschlaege("Ort", ""));
                Werkzeug(main, "AutofillLoeschen", f => Dialoge.Klicke(f, "Yes"));
                Assert.Empty(db.GetAutofillVorschlaege("Ort", ""));
                // Aus dem Überlaufmenü: es ist zu, bevor die Meldung erscheint.
                var ueberlauf = WerkzeugItem(main, "Optimieren").Owner.OverflowButton;
                // Opens the overflow menu by hand, so the click below comes from an open menu.
                ueberlauf.ShowDropDown();
                var offen = true;
                Werkzeug(main, "Optimieren", f =>
                {
                    // Records whether the overflow menu is still open when the message appears; it
                    // must already be closed.
                    offen = ueberlauf.DropDown.Visible;
                    return false;
                });
                Assert.False(offen);
                Assert.Contains("Die Datenbank wurde optimiert.", Dialoge.Texte.Single());
            }
        }
    }
}
