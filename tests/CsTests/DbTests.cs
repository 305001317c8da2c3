/*
 * Exercises the Db class against its own SQLite file for each test instance. The constructor
 * creates the file, each Fact drives one area through the IDb calls and checks what reads back,
 * and Dispose clears the connection pools before it deletes the file. The areas are building
 * projects, saved forms, the imported catalog, the license, settings, autofill, counters, person
 * import and the password. KatalogImportieren builds a small catalog that other test classes also
 * call, so several facts depend on its exact groups, forms, aliases and history. Lesen opens the
 * file with a plain connection outside Db, to see whether the file can be read without Db.
 */
using System;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using Client.Database;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Normetor.FormularTypes;
using Xunit;
using Person = Client.Helper.Person;

namespace CsTests
{
    public class DbTests : IDisposable
    {
        /// <summary>
        /// A GUID in the name gives each instance its own file, so facts that run side by side or
        /// leave a file behind do not touch each other's database.
        /// </summary>
        private readonly string _datei = Path.Combine(Path.GetTempPath(), "DbTests_" + Guid.NewGuid().ToString("N") + ".db");
        private readonly Db _db;

        public DbTests()
        {
            // The second argument is false here; the Passwort fact expects a file created this way
            // to refuse a plain connection.
            _db = new Db(_datei, false);
        }

        public void Dispose()
        {
            // Pooled connections can keep the file open, and an open file cannot be deleted on
            // Windows, so the pools are cleared before File.Delete.
            SQLiteConnection.ClearAllPools();
            File.Delete(_datei);
        }

        /// <summary>
        /// Internal and static so other test classes can load the same catalog. It holds two groups
        /// and two forms, with only BO-01 marked as a counter form. It also holds two field aliases
        /// tied to field ids 1 and 2, one package linked to BA-01, two history entries for BA-01
        /// and two fields whose ids match the aliases.
        /// </summary>
        internal static void KatalogImportieren(IDb db)
        {
            // Argument order is groups, forms, aliases, packages, form-package links, history and
            // fields; the Katalog fact passes null for most of them in a second import.
            db.ImportServerData(
                new[] { new Gruppe { GruppeId = 1, Name = "Bauantrag" }, new Gruppe { GruppeId = 2, Name = "Bonus" } },
                new[]
                {
                    new ServerFormular { FormularId = "BA-01", Alias = "Bauantrag", GruppeId = 1, Name = "Antrag auf Baugenehmigung", Beschreibung = "mit Grundstück" },
                    new ServerFormular { FormularId = "BO-01", Alias = "Nachbarn", GruppeId = 2, Name = "Zustimmung", Beschreibung = "Bonus", Zaehler = true },
                },
                new[] { new FeldAlias { FeldAliasId = 1, FeldId = 1, Alias = "ja", Wert = "J" }, new FeldAlias { FeldAliasId = 2, FeldId = 2, Alias = "männlich", Wert = "m" } },
                new[] { new Paket { PaketId = 1, Name = "Basis" } },
                new[] { new FormularPaket { FormularId = "BA-01", PaketId = 1 } },
                new[] { new FormularHistorie { FormularId = "BA-01", Text = "alt", Zeit = new DateTime(2022, 1, 1) }, new FormularHistorie { FormularId = "BA-01", Text = "neu", Zeit = new DateTime(2024, 1, 1) } },
                new[] { new Feld { FeldId = 1, FeldTypId = 1, Name = "VerfasserBauvorlageberechtigt" }, new Feld { FeldId = 2, FeldTypId = 2, Name = "Geschlecht" } });
        }

        [Fact]
        public void Mandant_WirdGespeichertMitNeuemKeyUndAktivGefunden()
        {
            // With no project saved, GetAktivenMandant still returns an object, only with a null
            // Key.
            Assert.Null(_db.GetAktivenMandant().Key);
            var m = new Mandant { Name = "Haus A", AntragstellerName = "Maier", VerfasserLand = "DE", Aktiv = true };
            _db.SaveMandant(m);
            // SaveMandant writes a newly created Key into the passed object when it has none;
            // later saves and deletes use that Key.
            Assert.False(string.IsNullOrEmpty(m.Key));
            _db.SaveMandant(new Mandant { Name = "Haus B" });

            var aktiv = _db.GetAktivenMandant();
            Assert.Equal(m.Key, aktiv.Key);
            Assert.Equal("Maier", aktiv.AntragstellerName);
            // Each GetMandanten call builds new objects, so changing a returned Mandant affects
            // nothing until it is passed to SaveMandant.
            Assert.NotSame(_db.GetMandanten().First(), _db.GetMandanten().First());

            aktiv.Ort = "Bonn";
            aktiv.Aktiv = false;
            // Saving with an existing Key updates that row; clearing Aktiv leaves no active
            // project, so the active lookup falls back to a null Key.
            _db.SaveMandant(aktiv);
            Assert.Equal("Bonn", _db.GetMandanten().Single(x => x.Key == m.Key).Ort);
            Assert.Null(_db.GetAktivenMandant().Key);

            // Deleting by Key removes only that project and leaves the second one.
            _db.DeleteMandant(m.Key);
            Assert.Equal(new[] { "Haus B" }, _db.GetMandanten().Select(x => x.Name));
        }

        [Fact]
        public void GespeicherteFormulare_SpeichernUmbenennenLoeschen()
        {
            KatalogImportieren(_db);
            // Forms are saved under catalog ids, and the catalog is imported first so the read can
            // fill FormularAlias and FormularName from it.
            _db.SaveFormular("Entwurf", "BA-01", new byte[] { 1, 2, 3 });
            _db.SaveFormular("Nachbar", "BO-01", new byte[] { 4 });

            var f = _db.GetFormulare("BA-01").Single();
            Assert.Equal("Entwurf", f.Name);
            Assert.Equal("Bauantrag", f.FormularAlias);
            Assert.Equal("Antrag auf Baugenehmigung", f.FormularName);
            Assert.Equal(new byte[] { 1, 2, 3 }, f.Data);
            // Datum is the local time of saving; the one-minute window allows for the time the
            // test takes.
            Assert.InRange(f.Datum, DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1));
            // A null filter returns saved forms of every catalog form, here both of them.
            Assert.Equal(2, _db.GetFormulare(null).Count());

            // Rename and Delete take the FormularId of the row that was read back.
            _db.RenameFormular(f.FormularId, "Endfassung");
            Assert.Equal("Endfassung", _db.GetFormulare("BA-01").Single().Name);
            _db.DeleteFormular(f.FormularId);
            Assert.Empty(_db.GetFormulare("BA-01"));
        }

        [Fact]
        public void Katalog_ImportLaesstFehlendeListenStehenUndWirdAbgefragt()
        {
            KatalogImportieren(_db);
            // A second import with only a forms list. Groups, aliases and history are still found
            // afterwards, so the null lists leave their data alone. BA-01 is gone, so the new
            // forms list replaces the earlier forms.
            _db.ImportServerData(null, new[] { new ServerFormular { FormularId = "BA-02", Alias = "Baubeschreibung", GruppeId = 1, Name = "Beschreibung" } }, null, null, null, null);

            Assert.Equal(2, _db.GetGruppen().Count());
            Assert.Equal("BA-02", _db.GetFormulareByGruppe(1).Single().FormularId);
            // The search ignores case ('BESCHREIB' finds 'Beschreibung'), and 'Nachbarn', the
            // alias of the replaced BO-01, finds nothing.
            Assert.Single(_db.GetFormulareBySuchstring("BESCHREIB"));
            Assert.Empty(_db.GetFormulareBySuchstring("Nachbarn"));
            Assert.Equal("Baubeschreibung", _db.GetFormularById("BA-02").Alias);
            Assert.Null(_db.GetFormularById("BA-01"));

            // The bool picks which alias is found: with true only the alias of the first field,
            // with false only that of the second; the two fields differ in FeldTypId, 1 and 2.
            Assert.Equal("ja", _db.GetAliaseByFeldname("VerfasserBauvorlageberechtigt", true).Single().Alias);
            Assert.Empty(_db.GetAliaseByFeldname("VerfasserBauvorlageberechtigt", false));
            Assert.Equal("männlich", _db.GetAliaseByFeldname("Geschlecht", false).Single().Alias);

            // A null form id returns the history of all forms, newest first: 'neu' is the later
            // entry, 'alt' the earlier.
            Assert.Equal(new[] { "neu", "alt" }, _db.GetFormularHistorie(null).Select(h => h.Text));
            Assert.Empty(_db.GetFormularHistorie("BA-02"));
            // No names come back while BA-01, the only form with history, is missing. Importing
            // the catalog again restores it and with it the name.
            Assert.Empty(_db.GetHistorieFormularNames());
            KatalogImportieren(_db);
            Assert.Equal("Antrag auf Baugenehmigung", _db.GetHistorieFormularNames().Single().Name);
            // The re-import also restores BO-01 with its Zaehler flag set.
            Assert.True(_db.GetFormularById("BO-01").Zaehler);
        }

        [Fact]
        public void Lizenz_SpeichernPruefdatumUndLoeschen()
        {
            // Without a license row GetLizenzData returns null rather than an empty object.
            Assert.Null(_db.GetLizenzData());
            // Saving the license also records the check time as now, as the range check two lines
            // below shows; the last argument is the package list read back by
            // GetLizenziertePakete.
            _db.UpdateLizenzData(4711, "Bauamt", "ABC-DEF", new DateTime(2030, 1, 1), "1,2");
            Assert.Equal(4711, _db.GetLizenzData().KundeId);
            Assert.Equal("1,2", _db.GetLizenziertePakete());
            Assert.InRange(_db.GetLastLizenzCheckDate().Value, DateTime.Now.AddMinutes(-1), DateTime.Now.AddMinutes(1));

            // Jede Prüfung vermerkt das Datum; ohne Pakete bleiben die gespeicherten.
            _db.UpdateLastLizenzCheckDate("3");
            Assert.Equal("3", _db.GetLizenziertePakete());
            _db.UpdateLastLizenzCheckDate(null);
            Assert.Equal("3", _db.GetLizenziertePakete());

            // Deleting the license also clears the stored check date.
            _db.DeleteLizenzData();
            Assert.Null(_db.GetLizenzData());
            Assert.Null(_db.GetLastLizenzCheckDate());
        }

        [Fact]
        public void Einstellungen_HabenVorgabenUndWerdenGespeichert()
        {
            // Every setting has a default before anything is saved: autofill on, no license on
            // network errors, forms saved to the database and no proxy.
            Assert.Null(_db.GetSetting(SystemSetting.LastHistoryDate));
            Assert.True(_db.IsAutofillActive());
            Assert.False(_db.IsLicenseValidOnNetworkError());
            Assert.Equal(SaveForm.Database, _db.GetSaveFormSetting());
            Assert.Equal(NetworkConfig.Server.None, _db.GetNetworkConfig().ServerType);

            _db.SetAutofillActive(false);
            _db.SetLicenseValidOnNetworkError(true);
            _db.SetSaveFormSetting(SaveForm.File);
            // The setting value is stored as a string and comes back unchanged.
            _db.SaveSetting(SystemSetting.LastHistoryDate, "42");
            // Every field of the network config is stored, including user and password, as the
            // reads below check.
            _db.SaveNetworkConfig(new NetworkConfig { ServerType = NetworkConfig.Server.Manual, ServerAddress = "proxy", ServerPort = 3128, AuthType = NetworkConfig.Authentication.Manual, Username = "u", Password = "p" });

            Assert.False(_db.IsAutofillActive());
            Assert.True(_db.IsLicenseValidOnNetworkError());
            Assert.Equal(SaveForm.File, _db.GetSaveFormSetting());
            Assert.Equal("42", _db.GetSetting(SystemSetting.LastHistoryDate));
            var nc = _db.GetNetworkConfig();
            Assert.Equal(NetworkConfig.Server.Manual, nc.ServerType);
            Assert.Equal(3128, nc.ServerPort);
            Assert.Equal(NetworkConfig.Authentication.Manual, nc.AuthType);
            Assert.Equal("p", nc.Password);
        }

        [Fact]
        public void Autofill_SchlaegtGespeicherteWerteNachAnfangVor()
        {
            _db.SaveAutofillVorschlag("Ort", "Bonn");
            _db.SaveAutofillVorschlag("Ort", "Berlin");
            // Saving 'Bonn' a second time still yields it only once among the suggestions.
            _db.SaveAutofillVorschlag("Ort", "Bonn");
            _db.SaveAutofillVorschlag("Ort", "");
            _db.SaveAutofillVorschlag("Name", "Bauer");

            // Suggestions are values that start with the prefix, compared with case ('bo' finds
            // nothing), and come back sorted: 'Berlin' before 'Bonn'.
            Assert.Equal(new[] { "Berlin", "Bonn" }, _db.GetAutofillVorschlaege("Ort", "B"));
            Assert.Equal(new[] { "Bonn" }, _db.GetAutofillVorschlaege("Ort", "Bo"));
            Assert.Empty(_db.GetAutofillVorschlaege("Ort", "bo"));
            _db.DeleteAllAutofillVorschlaege();
            // After deleting all suggestions, the entry of the other field 'Name' is gone too.
            Assert.Empty(_db.GetAutofillVorschlaege("Name", ""));
        }

        [Fact]
        public void Zaehler_ZaehltJeBauvorhabenUndProtokolliertMitFiltern()
        {
            var m = new Mandant { Name = "Haus A" };
            _db.SaveMandant(m);
            // A counter that was never set reads 1, the next number to use. It is kept per project
            // Key and form, so another Key still reads 1 after the increment.
            Assert.Equal(1, _db.GetFormularZaehler(m.Key, "BZ-01"));
            _db.IncreaseFormularZaehler(m.Key, "BZ-01");
            Assert.Equal(2, _db.GetFormularZaehler(m.Key, "BZ-01"));
            Assert.Equal(1, _db.GetFormularZaehler("anderer", "BZ-01"));
            // SetFormularZaehler overwrites the value directly, without checking it against the
            // old one.
            _db.SetFormularZaehler(m.Key, "BZ-01", 10);
            Assert.Equal(10, _db.GetFormularZaehler(m.Key, "BZ-01"));

            _db.SaveZaehlerInfo(m.Key, "BZ-01", 1, "EB-1");
            _db.SaveZaehlerInfo(m.Key, "BZ-01", 5, "EB-5");
            // An entry for another form must not appear in the BZ-01 log.
            _db.SaveZaehlerInfo(m.Key, "BA-01", 7, "x");
            var alle = _db.GetZaehlerInfo(m.Key, "BZ-01").ToArray();
            Assert.Equal(new[] { 1, 5 }, alle.Select(z => z.Nummer));
            // Each log entry carries the project's name and the machine name it was written on.
            Assert.Equal("Haus A", alle[0].MandantName);
            Assert.Equal(Environment.MachineName, alle[0].Workstation);
            // zaehlerMin 2 keeps only the entry with number 5, and zaehlerMax 4 keeps only the one
            // with number 1.
            Assert.Equal("EB-5", _db.GetZaehlerInfo(m.Key, "BZ-01", zaehlerMin: 2).Single().Key);
            Assert.Single(_db.GetZaehlerInfo(m.Key, "BZ-01", zaehlerMax: 4));
            // Dates run from today's midnight to one second before tomorrow and include both
            // entries; a range starting tomorrow, or one ending a second before today, finds
            // nothing.
            Assert.Equal(2, _db.GetZaehlerInfo(m.Key, "BZ-01", DateTime.Today, DateTime.Today.AddDays(1).AddSeconds(-1)).Count());
            Assert.Empty(_db.GetZaehlerInfo(m.Key, "BZ-01", DateTime.Today.AddDays(1)));
            Assert.Empty(_db.GetZaehlerInfo(m.Key, "BZ-01", bis: DateTime.Today.AddSeconds(-1)));
        }

        [Fact]
        public void Personen_FeldnamenInSpaltenfolgeUndErsetzen()
        {
            var schueler = _db.GetFieldNamesForPerson(Person.Schueler).ToArray();
            // Asserts the column layout: 108 names for pupils in the default format, starting with
            // the full name, 168 in the wide format and 55 for teachers.
            Assert.Equal(108, schueler.Length);
            Assert.Equal("NamevollstmitVornamen", schueler[0]);
            Assert.Equal(168, _db.GetFieldNamesForPerson(Person.Schueler, ImportFormat.Wide).Count());
            Assert.Equal(55, _db.GetFieldNamesForPerson(Person.Lehrer).Count());

            _db.SavePersonToDatabase(Person.Schueler, new object[] { new Schueler { Familienname = "A", Klasse = "5a", Skript109 = "2024" }, new Schueler { Familienname = "B", Klasse = "6b", Skript109 = "2024" } });
            // The second save replaces all earlier pupils instead of adding to them, so only 'C'
            // is left.
            _db.SavePersonToDatabase(Person.Schueler, new object[] { new Schueler { Familienname = "C", Klasse = "5a", Skript109 = "2024" } });
            Assert.Equal(new[] { "C" }, _db.GetSchueler().Select(s => s.Familienname));
            var klasse = _db.GetKlassen().Single();
            // Classes come from the remaining pupils as class and school year pairs, shown as the
            // class with the year in parentheses.
            Assert.Equal("5a (2024)", klasse.KlasseSchuljahr);
            // Passing that class returns its only pupil.
            Assert.Single(_db.GetSchuelerklassen(new[] { klasse }));
            _db.SavePersonToDatabase(Person.Lehrer, new object[] { new Lehrer { Familienname = "L" } });
            Assert.Equal("L", _db.GetLehrer().Single().Familienname);
        }

        [Fact]
        public void Passwort_NeueDateiNurMitPasswort_NachEntfernenOhne()
        {
            // The file created with false cannot be read by a plain connection.
            Assert.ThrowsAny<SQLiteException>(() => Lesen(_datei));
            // After OptimizeDatabase, a Db opened with true leaves the file readable without a
            // password; the count of 0 shows the license table is empty.
            _db.OptimizeDatabase();
            var ohne = new Db(_datei, true);
            Assert.Equal(0, Lesen(_datei));
            // Opening again with false still works on the changed file.
            Assert.Null(new Db(_datei, false).GetLizenzData());
            Assert.Null(ohne.GetLizenzData());
        }

        /// <summary>
        /// Counts the rows of Lizenz through a bare connection string; the SQLiteException from an
        /// unreadable file reaches the caller.
        /// </summary>
        private static long Lesen(string datei)
        {
            using (var con = new SQLiteConnection("Data Source=" + datei))
            {
                con.Open();
                using (var cmd = new SQLiteCommand("SELECT count(*) FROM Lizenz", con))
                    return (long)cmd.ExecuteScalar();
            }
        }
    }
}
