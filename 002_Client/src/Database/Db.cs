/*
 * Stores the application's local data in one SQLite file and reads it back through Dapper: people
 * (Schueler, Lehrer), clients (Mandant), saved forms, data imported from the server, licence
 * state, network settings, autofill values, settings and form counters. The constructor has to
 * finish first: it settles on a connection string with or without the password, can strip the
 * password, then runs Schema.sql and adds missing text columns. Every public method then opens its
 * own short-lived connection from that string and closes it before returning. Bulk writes (people,
 * server data) replace a whole table inside one transaction, so a failure leaves the old rows in
 * place.
 */
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.IO;
using System.Linq;
using Client.Helper;
using Client.Interfaces;
using Client.Objects;
using Dapper;
using Normetor.FormularTypes;

namespace Client.Database
{
    /// <summary>
    /// Die lokale, passwortgeschützte SQLite-Datenbank im Datenverzeichnis. Der Konstruktor legt sie beim ersten Start an und
    /// bringt die Tabellen mit Schema.sql auf den Stand; die Spalten für die Eigenschaften von Mandant, Schueler und Lehrer
    /// ergänzt er aus den Klassen.
    /// </summary>
    public class Db : IDb
    {
        /// <summary>
        /// The file sits in the directory returned by Config.GetDataDirectory; the path-taking
        /// constructor can point anywhere else.
        /// </summary>
        private const string DbFileName = "FormulareBau.db";
        private const string DbPassword = "Normetor-FormulareBau";

        /// <summary>
        /// FeldTypId der Felder eines Bauvorhabens (Platzhalter $Bauvorhaben.); alle anderen sind Felder von Personen.
        /// </summary>
        private const int FeldTypBauvorhaben = 1;

        /// <summary>
        /// Set once in the constructor and only read afterwards; each call to Open builds a fresh
        /// connection from it.
        /// </summary>
        private readonly string _connectionString;

        public Db(bool removeDbPassword)
            : this(Path.Combine(Config.GetDataDirectory().FullName, DbFileName), removeDbPassword)
        {
        }

        /// <summary>
        /// Öffnet die Datenbank in der Datei; mit removeDbPassword wird ihr Passwort entfernt.
        /// </summary>
        public Db(string file, bool removeDbPassword)
        {
            // Creates the parent folder so that SQLite can create the file on first start; nothing
            // happens if it already exists.
            Directory.CreateDirectory(Path.GetDirectoryName(file));
            var mitPasswort = "Data Source=" + file + ";Password=" + DbPassword;
            var ohnePasswort = "Data Source=" + file;
            // A new file gets no password when removeDbPassword is set. An existing file is
            // probed, because it may have been created or stripped earlier with either setting.
            if (!File.Exists(file))
            {
                _connectionString = removeDbPassword ? ohnePasswort : mitPasswort;
            }
            else
            {
                // If the password does not open the file, the code assumes it is unencrypted. A
                // file that fails both ways only fails later, at the Open below.
                _connectionString = KannOeffnen(mitPasswort) ? mitPasswort : ohnePasswort;
            }

            // Runs only when the file is currently opened with the password. ChangePassword with
            // null decrypts it in place, and later connections use the plain string.
            if (removeDbPassword && _connectionString == mitPasswort)
            {
                using (var con = new SQLiteConnection(mitPasswort))
                {
                    con.Open();
                    con.ChangePassword((string)null);
                }
                _connectionString = ohnePasswort;
            }

            // Schema.sql is read from a Database folder next to the assembly and runs on every
            // construction, including against an existing file. Its statements therefore have to
            // tolerate tables that already exist.
            using (var con = Open())
            {
                var schema = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(Db).Assembly.Location), "Database", "Schema.sql"));
                con.Execute(schema);
                // Must follow the schema so the three tables exist. Without it, a newly added
                // string property on Mandant, Schueler or Lehrer would have no column, and the
                // INSERT built by Einfuegen would fail.
                ErgaenzeSpalten(con, "Mandant", typeof(Mandant));
                ErgaenzeSpalten(con, "Schueler", typeof(Schueler));
                ErgaenzeSpalten(con, "Lehrer", typeof(Lehrer));
            }
        }

        /// <summary>
        /// Opening alone is not proof of a correct password. The count query forces SQLite to read
        /// the file, so a wrong key shows up here as an SQLiteException. Any other exception type
        /// is not caught and propagates to the constructor.
        /// </summary>
        private static bool KannOeffnen(string connectionString)
        {
            try
            {
                using (var con = new SQLiteConnection(connectionString))
                {
                    con.Open();
                    con.ExecuteScalar<long>("SELECT count(*) FROM sqlite_master");
                    return true;
                }
            }
            catch (SQLiteException)
            {
                return false;
            }
        }

        /// <summary>
        /// Returns an already opened connection that the caller owns and has to dispose, as every
        /// caller does with using.
        /// </summary>
        private SQLiteConnection Open()
        {
            var con = new SQLiteConnection(_connectionString);
            con.Open();
            return con;
        }

        /// <summary>
        /// Takes public string properties with a setter, except Key, in the order reflection
        /// returns them. This list drives the added columns, the INSERT column list and the field
        /// names offered for import.
        /// </summary>
        private static string[] StringSpalten(Type type) =>
            type.GetProperties().Where(p => p.PropertyType == typeof(string) && p.CanWrite && p.Name != "Key").Select(p => p.Name).ToArray();

        private static void ErgaenzeSpalten(SQLiteConnection con, string table, Type type)
        {
            var vorhanden = new HashSet<string>(con.Query<string>("SELECT name FROM pragma_table_info(@table)", new { table }), StringComparer.OrdinalIgnoreCase);
            foreach (var name in StringSpalten(type).Where(n => !vorhanden.Contains(n)))
            {
                con.Execute("ALTER TABLE " + table + " ADD COLUMN \"" + name + "\" TEXT");
            }
        }

        private static void Einfuegen(SQLiteConnection con, SQLiteTransaction tr, string table, string[] spalten, object wert)
        {
            con.Execute("INSERT INTO " + table + " (" + string.Join(", ", spalten.Select(s => "\"" + s + "\"")) + ") VALUES (" + string.Join(", ", spalten.Select(s => "@" + s)) + ")", wert, tr);
        }

        #region Personen

        public IEnumerable<string> GetFieldNamesForPerson(Helper.Person mode, ImportFormat format = ImportFormat.Default)
        {
            // Die Eigenschaften stehen in der Reihenfolge der Spalten des Exports; der schmale Export der Schüler endet vor Skript109.
            var namen = StringSpalten(mode == Helper.Person.Lehrer ? typeof(Lehrer) : typeof(Schueler));
            // For pupils in any format other than Wide, the list stops just before Skript109. With
            // properties [Name, Vorname, Skript109, …], IndexOf gives 2 and Take keeps Name and
            // Vorname. If Skript109 were not among the string columns, IndexOf would give -1 and
            // Take would return nothing.
            return mode == Helper.Person.Schueler && format != ImportFormat.Wide ? namen.Take(Array.IndexOf(namen, nameof(Schueler.Skript109))).ToArray() : namen;
        }

        /// <summary>
        /// Replaces the entire Schueler or Lehrer table with the given objects in one transaction.
        /// A null or empty sequence leaves the table empty. Each object must expose properties
        /// named like the string columns of the matching class.
        /// </summary>
        public void SavePersonToDatabase(Helper.Person mode, IEnumerable<object> persons)
        {
            var table = mode == Helper.Person.Lehrer ? "Lehrer" : "Schueler";
            var spalten = StringSpalten(mode == Helper.Person.Lehrer ? typeof(Lehrer) : typeof(Schueler));
            using (var con = Open())
            using (var tr = con.BeginTransaction())
            {
                // The DELETE and all INSERTs share the transaction. If any insert throws,
                // disposing the uncommitted transaction rolls back, and the old rows survive.
                con.Execute("DELETE FROM " + table, transaction: tr);
                foreach (var person in persons ?? Enumerable.Empty<object>())
                {
                    Einfuegen(con, tr, table, spalten, person);
                }
                tr.Commit();
            }
        }

        public IEnumerable<Schulklasse> GetKlassen()
        {
            using (var con = Open())
            {
                // DISTINCT applies to the whole row, so a class appears once per school year
                // stored in Skript109. IFNULL keeps the label from becoming NULL when Skript109 is
                // missing, giving for example "5a ()".
                return con.Query<Schulklasse>("SELECT DISTINCT Klasse, Skript109 AS Schuljahr, Klasse || ' (' || IFNULL(Skript109, '') || ')' AS KlasseSchuljahr FROM Schueler ORDER BY Klasse").ToList();
            }
        }

        public IEnumerable<Schueler> GetSchuelerklassen(IEnumerable<Schulklasse> klassen)
        {
            // Rebuilds the same "Klasse (Schuljahr)" key in C#. A null Schuljahr concatenates as
            // empty, so it matches pupils whose Skript109 is null. A null argument selects no
            // pupils.
            var gewaehlt = new HashSet<string>((klassen ?? Enumerable.Empty<Schulklasse>()).Select(k => k.Klasse + " (" + k.Schuljahr + ")"));
            // Filters in memory after loading every pupil through GetSchueler.
            return GetSchueler().Where(s => gewaehlt.Contains(s.Klasse + " (" + s.Skript109 + ")")).ToList();
        }

        public IEnumerable<Schueler> GetSchueler()
        {
            using (var con = Open())
            {
                return con.Query<Schueler>("SELECT * FROM Schueler ORDER BY Id").ToList();
            }
        }

        public IEnumerable<Lehrer> GetLehrer()
        {
            using (var con = Open())
            {
                return con.Query<Lehrer>("SELECT * FROM Lehrer ORDER BY Id").ToList();
            }
        }

        #endregion

        #region Mandanten

        public Mandant GetAktivenMandant()
        {
            using (var con = Open())
            {
                // Never returns null: without an active row the caller gets an empty Mandant. If
                // several rows have Aktiv = 1, whichever SQLite returns first wins.
                return con.QueryFirstOrDefault<Mandant>("SELECT * FROM Mandant WHERE Aktiv = 1") ?? new Mandant();
            }
        }

        public IEnumerable<Mandant> GetMandanten()
        {
            using (var con = Open())
            {
                return con.Query<Mandant>("SELECT * FROM Mandant").ToList();
            }
        }

        public void SaveMandant(Mandant mandant)
        {
            // Aktiv and Key are appended because StringSpalten leaves out Key and picks up only
            // string properties.
            var spalten = StringSpalten(typeof(Mandant)).Concat(new[] { "Aktiv", "Key" }).ToArray();
            using (var con = Open())
            {
                // A missing key marks a new client. The generated GUID is written back onto the
                // passed object before the insert, so the caller can use it afterwards.
                if (string.IsNullOrEmpty(mandant.Key))
                {
                    mandant.Key = Guid.NewGuid().ToString();
                    Einfuegen(con, null, "Mandant", spalten, mandant);
                }
                else
                {
                    // Makes sure a row with this key exists so the following UPDATE has something
                    // to change. This relies on Key being unique in the schema; otherwise the
                    // insert would not be ignored.
                    con.Execute("INSERT OR IGNORE INTO Mandant (Key) VALUES (@Key)", mandant);
                    con.Execute("UPDATE Mandant SET " + string.Join(", ", spalten.Select(s => "\"" + s + "\" = @" + s)) + " WHERE Key = @Key", mandant);
                }
            }
        }

        public void DeleteMandant(string key)
        {
            using (var con = Open())
            {
                con.Execute("DELETE FROM Mandant WHERE Key = @key", new { key });
            }
        }

        #endregion

        #region Gespeicherte Formulare

        public IEnumerable<Formular> GetFormulare(string formularType)
        {
            using (var con = Open())
            {
                // The LEFT JOIN keeps saved forms whose type has no ServerFormular row. For those,
                // the || concatenation yields a NULL FormularBezeichnung. A null formularType
                // returns all saved forms.
                return con.Query<Formular>(
                    "SELECT f.FormularId, f.FormularType, s.Alias || ' (' || s.Name || ')' AS FormularBezeichnung, s.Alias AS FormularAlias, s.Name AS FormularName, " +
                    "f.Name, f.Datum, f.Data FROM Formular f LEFT JOIN ServerFormular s ON s.FormularId = f.FormularType " +
                    "WHERE @formularType IS NULL OR f.FormularType = @formularType", new { formularType }).ToList();
            }
        }

        public void SaveFormular(string name, string formularType, byte[] data)
        {
            using (var con = Open())
            {
                // The timestamp is the local time of this machine.
                con.Execute("INSERT INTO Formular (FormularType, Name, Datum, Data) VALUES (@formularType, @name, @datum, @data)", new { formularType, name, datum = DateTime.Now, data });
            }
        }

        public void DeleteFormular(int formularId)
        {
            using (var con = Open())
            {
                con.Execute("DELETE FROM Formular WHERE FormularId = @formularId", new { formularId });
            }
        }

        public void RenameFormular(int formularId, string newName)
        {
            using (var con = Open())
            {
                con.Execute("UPDATE Formular SET Name = @newName WHERE FormularId = @formularId", new { formularId, newName });
            }
        }

        #endregion

        #region Server-Formulare

        /// <summary>
        /// Replaces each server table with the matching list in one transaction, so a failure
        /// anywhere keeps all seven tables unchanged. The column lists must match the property
        /// names of the item types for Einfuegen's parameters.
        /// </summary>
        public void ImportServerData(IEnumerable<Gruppe> gruppen, IEnumerable<ServerFormular> formulare, IEnumerable<FeldAlias> feldAliase, IEnumerable<Paket> pakete,
            IEnumerable<FormularPaket> formularpaket, IEnumerable<FormularHistorie> formularhistorie, IEnumerable<Feld> felder = null)
        {
            using (var con = Open())
            using (var tr = con.BeginTransaction())
            {
                // Eine fehlende Liste (Datei nicht vorhanden) lässt ihre Tabelle unverändert.
                void Ersetzen<T>(string table, IEnumerable<T> liste, params string[] spalten)
                {
                    // An empty but non-null list still clears the table.
                    if (liste == null) return;
                    con.Execute("DELETE FROM " + table, transaction: tr);
                    foreach (var item in liste) Einfuegen(con, tr, table, spalten, item);
                }

                Ersetzen("Gruppe", gruppen, "GruppeId", "Name");
                Ersetzen("ServerFormular", formulare, "FormularId", "Alias", "GruppeId", "Name", "Beschreibung", "Version", "Sortierung", "Zaehler", "FormularTypId", "SchulFormularTypId");
                Ersetzen("FeldAlias", feldAliase, "FeldAliasId", "FeldId", "Alias", "Wert");
                Ersetzen("Paket", pakete, "PaketId", "Name");
                Ersetzen("FormularPaket", formularpaket, "FormularId", "PaketId");
                Ersetzen("FormularHistorie", formularhistorie, "FormularId", "Text", "Zeit");
                // felder defaults to null, so callers that omit it leave the Feld table untouched.
                Ersetzen("Feld", felder, "FeldId", "FeldTypId", "Name", "Beschreibung");
                tr.Commit();
            }
        }

        public IEnumerable<Gruppe> GetGruppen()
        {
            using (var con = Open())
            {
                return con.Query<Gruppe>("SELECT GruppeId, Name FROM Gruppe ORDER BY Name").ToList();
            }
        }

        public IEnumerable<ServerFormular> GetFormulareByGruppe(int gruppeId)
        {
            using (var con = Open())
            {
                return con.Query<ServerFormular>("SELECT * FROM ServerFormular WHERE GruppeId = @gruppeId ORDER BY Sortierung, Alias", new { gruppeId }).ToList();
            }
        }

        public IEnumerable<ServerFormular> GetFormulareBySuchstring(string suche)
        {
            using (var con = Open())
            {
                // lower() on both sides makes the match case-insensitive. A null term becomes an
                // empty string, which instr finds at position 1 of any non-null text. An empty
                // search therefore lists every form with a non-null Alias, Name or Beschreibung.
                return con.Query<ServerFormular>(
                    "SELECT * FROM ServerFormular WHERE instr(lower(Alias), lower(@suche)) > 0 OR instr(lower(Name), lower(@suche)) > 0 OR instr(lower(Beschreibung), lower(@suche)) > 0 ORDER BY Alias",
                    new { suche = suche ?? string.Empty }).ToList();
            }
        }

        public IEnumerable<FeldAlias> GetAliaseByFeldname(string feldname, bool isMandant)
        {
            using (var con = Open())
            {
                // The inner comparison is true only for fields whose FeldTypId equals
                // FeldTypBauvorhaben. With isMandant true, only those fields are returned; with
                // false, only the others. A field whose FeldTypId is NULL yields NULL and is never
                // returned.
                return con.Query<FeldAlias>(
                    "SELECT a.* FROM FeldAlias a JOIN Feld f ON f.FeldId = a.FeldId WHERE f.Name = @feldname AND (f.FeldTypId = @typ) = @isMandant",
                    new { feldname, typ = FeldTypBauvorhaben, isMandant }).ToList();
            }
        }

        public ServerFormular GetFormularById(string formularId)
        {
            using (var con = Open())
            {
                return con.QueryFirstOrDefault<ServerFormular>("SELECT * FROM ServerFormular WHERE FormularId = @formularId", new { formularId });
            }
        }

        public IEnumerable<FormularHistorie> GetFormularHistorie(string formularId)
        {
            using (var con = Open())
            {
                return con.Query<FormularHistorie>("SELECT * FROM FormularHistorie WHERE @formularId IS NULL OR FormularId = @formularId ORDER BY Zeit DESC", new { formularId }).ToList();
            }
        }

        public IEnumerable<ServerFormular> GetHistorieFormularNames()
        {
            using (var con = Open())
            {
                return con.Query<ServerFormular>("SELECT * FROM ServerFormular WHERE FormularId IN (SELECT FormularId FROM FormularHistorie)").ToList();
            }
        }

        #endregion

        #region Auskunftsdienst

        public Landkreis GetLandkreis(string PLZ, string Ort)
        {
            using (var con = Open())
            {
                // A null Ort matches on PLZ alone and returns the first row for that postcode.
                return con.QueryFirstOrDefault<Landkreis>("SELECT * FROM Landkreis WHERE PLZ = @PLZ AND (@Ort IS NULL OR Ort = @Ort)", new { PLZ, Ort });
            }
        }

        public Regierung GetRegierung(string bezirksSchluessel)
        {
            using (var con = Open())
            {
                return con.QueryFirstOrDefault<Regierung>("SELECT * FROM Regierung WHERE BezirksSchluessel = @bezirksSchluessel", new { bezirksSchluessel });
            }
        }

        public Schulamt GetSchulamt(string kreisschluessel)
        {
            using (var con = Open())
            {
                return con.QueryFirstOrDefault<Schulamt>("SELECT * FROM Schulamt WHERE KreisSchluessel = @kreisschluessel", new { kreisschluessel });
            }
        }

        public Verwaltungsgericht GetVerwaltungsgericht(string bezirksSchluessel)
        {
            using (var con = Open())
            {
                return con.QueryFirstOrDefault<Verwaltungsgericht>("SELECT * FROM Verwaltungsgericht WHERE BezirksSchluessel = @bezirksSchluessel", new { bezirksSchluessel });
            }
        }

        #endregion

        #region Lizenz

        public LizenzData GetLizenzData()
        {
            using (var con = Open())
            {
                // Unlike the other licence queries this does not filter on Id = 1. It returns the
                // first row that has a licence key, or null.
                return con.QueryFirstOrDefault<LizenzData>("SELECT KundeId, KundeName, LizenzKey FROM Lizenz WHERE LizenzKey IS NOT NULL");
            }
        }

        public void UpdateLizenzData(int kundeId, string kundeName, string lizenzKey, DateTime? ende, string paketIds)
        {
            using (var con = Open())
            {
                // Fixing Id at 1 keeps at most one licence row. REPLACE overwrites it completely,
                // and LastCheck is set to now.
                con.Execute("INSERT OR REPLACE INTO Lizenz (Id, KundeId, KundeName, LizenzKey, Ende, PaketIds, LastCheck) VALUES (1, @kundeId, @kundeName, @lizenzKey, @ende, @paketIds, @jetzt)",
                    new { kundeId, kundeName, lizenzKey, ende, paketIds, jetzt = DateTime.Now });
            }
        }

        public void DeleteLizenzData()
        {
            using (var con = Open())
            {
                con.Execute("DELETE FROM Lizenz");
            }
        }

        public DateTime? GetLastLizenzCheckDate()
        {
            using (var con = Open())
            {
                // Returns null both when there is no licence row and when LastCheck is empty.
                return con.QueryFirstOrDefault<DateTime?>("SELECT LastCheck FROM Lizenz WHERE Id = 1");
            }
        }

        /// <summary>
        /// Vermerkt eine Prüfung (jetzt) mit den lizenzierten Paketen; mit null bleiben die gespeicherten Pakete.
        /// fStart beginnt so beim ersten Start ohne Server nach langer Pause einen neuen Zeitraum von 30 Tagen.
        /// </summary>
        public void UpdateLastLizenzCheckDate(string paketIds)
        {
            using (var con = Open())
            {
                // Has no WHERE clause, and does nothing when no licence row exists, for example
                // after DeleteLizenzData.
                con.Execute("UPDATE Lizenz SET LastCheck = @jetzt, PaketIds = COALESCE(@paketIds, PaketIds)", new { jetzt = DateTime.Now, paketIds });
            }
        }

        public string GetLizenziertePakete()
        {
            using (var con = Open())
            {
                return con.QueryFirstOrDefault<string>("SELECT PaketIds FROM Lizenz WHERE Id = 1");
            }
        }

        #endregion

        #region Server-Konfiguration

        public NetworkConfig GetNetworkConfig()
        {
            using (var con = Open())
            {
                // The enum properties are read and written through the *Int aliases, so
                // NetworkConfig must expose ServerTypeInt and AuthTypeInt. A missing row yields
                // default settings instead of null.
                return con.QueryFirstOrDefault<NetworkConfig>("SELECT ServerType AS ServerTypeInt, ServerAddress, ServerPort, AuthType AS AuthTypeInt, Username, Password FROM NetworkConfig WHERE Id = 1")
                    ?? new NetworkConfig();
            }
        }

        public void SaveNetworkConfig(NetworkConfig config)
        {
            using (var con = Open())
            {
                // Always writes the single row Id 1, replacing any earlier settings.
                con.Execute("INSERT OR REPLACE INTO NetworkConfig (Id, ServerType, ServerAddress, ServerPort, AuthType, Username, Password) " +
                    "VALUES (1, @ServerTypeInt, @ServerAddress, @ServerPort, @AuthTypeInt, @Username, @Password)", config);
            }
        }

        #endregion

        #region Autofill-Vorschläge

        public IEnumerable<string> GetAutofillVorschlaege(string feldname, string pattern)
        {
            using (var con = Open())
            {
                // Prefix match: the first length(pattern) characters must equal the pattern. With
                // a null or empty pattern, substr(Wert, 1, 0) is '' and every value of the field
                // matches.
                return con.Query<string>("SELECT Wert FROM AutofillVorschlag WHERE Feldname = @feldname AND substr(Wert, 1, length(@pattern)) = @pattern ORDER BY Wert",
                    new { feldname, pattern = pattern ?? string.Empty }).ToList();
            }
        }

        public void SaveAutofillVorschlag(string feldname, string wert)
        {
            // Empty values are never stored.
            if (string.IsNullOrEmpty(wert)) return;
            using (var con = Open())
            {
                // Skips duplicates, provided the schema has a unique constraint on (Feldname,
                // Wert).
                con.Execute("INSERT OR IGNORE INTO AutofillVorschlag (Feldname, Wert) VALUES (@feldname, @wert)", new { feldname, wert });
            }
        }

        public void DeleteAllAutofillVorschlaege()
        {
            using (var con = Open())
            {
                con.Execute("DELETE FROM AutofillVorschlag");
            }
        }

        #endregion

        #region Systemeinstellungen

        public string GetSetting(SystemSetting setting)
        {
            using (var con = Open())
            {
                // The key is the enum member's name; a missing setting returns null.
                return con.QueryFirstOrDefault<string>("SELECT Wert FROM Setting WHERE Name = @name", new { name = setting.ToString() });
            }
        }

        public void SaveSetting(SystemSetting setting, string value)
        {
            using (var con = Open())
            {
                con.Execute("INSERT OR REPLACE INTO Setting (Name, Wert) VALUES (@name, @value)", new { name = setting.ToString(), value });
            }
        }

        /// <summary>
        /// Autofill is on unless the stored value is exactly "False", so a missing setting means
        /// active.
        /// </summary>
        public bool IsAutofillActive() => GetSetting(SystemSetting.AutoFill) != bool.FalseString;

        public void SetAutofillActive(bool autofillActive) => SaveSetting(SystemSetting.AutoFill, autofillActive.ToString());

        /// <summary>
        /// Only an exact "True" counts, so a missing setting means false.
        /// </summary>
        public bool IsLicenseValidOnNetworkError() => GetSetting(SystemSetting.LicenseValidOnNetworkError) == bool.TrueString;

        public void SetLicenseValidOnNetworkError(bool licenseValidOnNetworkError) => SaveSetting(SystemSetting.LicenseValidOnNetworkError, licenseValidOnNetworkError.ToString());

        /// <summary>
        /// A missing or unparsable value falls back to SaveForm.Database.
        /// </summary>
        public SaveForm GetSaveFormSetting() => Enum.TryParse(GetSetting(SystemSetting.SaveForm), out SaveForm saveForm) ? saveForm : SaveForm.Database;

        public void SetSaveFormSetting(SaveForm saveForm) => SaveSetting(SystemSetting.SaveForm, saveForm.ToString());

        #endregion

        #region Formularzähler

        public int GetFormularZaehler(string mandantId, string formularId)
        {
            using (var con = Open())
            {
                // Without a stored row the counter starts at 1.
                return con.QueryFirstOrDefault<int?>("SELECT Wert FROM FormularZaehler WHERE MandantId = @mandantId AND FormularId = @formularId", new { mandantId, formularId }) ?? 1;
            }
        }

        /// <summary>
        /// Reads and writes over two separate connections. With no row, Get returns 1 and the row
        /// is created with 2.
        /// </summary>
        public void IncreaseFormularZaehler(string mandantId, string formularId) => SetFormularZaehler(mandantId, formularId, GetFormularZaehler(mandantId, formularId) + 1);

        public void SetFormularZaehler(string mandantId, string formularId, int value)
        {
            using (var con = Open())
            {
                // Overwrites the value for this client and form pair, which relies on that pair
                // being the table's key.
                con.Execute("INSERT OR REPLACE INTO FormularZaehler (MandantId, FormularId, Wert) VALUES (@mandantId, @formularId, @value)", new { mandantId, formularId, value });
            }
        }

        public void SaveZaehlerInfo(string mandantId, string formularId, int value, string key)
        {
            using (var con = Open())
            {
                // MandantName is looked up by key at insert time and is NULL if no client has that
                // key. Machine and user names come from the current Windows session.
                con.Execute("INSERT INTO ZaehlerInfo (MandantId, MandantName, FormularId, Timestamp, Nummer, Key, Workstation, User) " +
                    "VALUES (@mandantId, (SELECT Name FROM Mandant WHERE Key = @mandantId), @formularId, @jetzt, @value, @key, @workstation, @user)",
                    new { mandantId, formularId, jetzt = DateTime.Now, value, key, workstation = Environment.MachineName, user = Environment.UserName });
            }
        }

        public IEnumerable<ZaehlerInfo> GetZaehlerInfo(string mandantId, string formularId, DateTime? von = null, DateTime? bis = null, int? zaehlerMin = null, int? zaehlerMax = null)
        {
            using (var con = Open())
            {
                // MandantId is compared with IS, so a null mandantId finds rows with a NULL
                // MandantId. Each bound is optional and inclusive. For example, zaehlerMin 5 with
                // every other bound null returns all numbers of 5 and above, ordered by time.
                return con.Query<ZaehlerInfo>(
                    "SELECT * FROM ZaehlerInfo WHERE MandantId IS @mandantId AND FormularId = @formularId AND (@von IS NULL OR Timestamp >= @von) AND (@bis IS NULL OR Timestamp <= @bis) " +
                    "AND (@zaehlerMin IS NULL OR Nummer >= @zaehlerMin) AND (@zaehlerMax IS NULL OR Nummer <= @zaehlerMax) ORDER BY Timestamp",
                    new { mandantId, formularId, von, bis, zaehlerMin, zaehlerMax }).ToList();
            }
        }

        #endregion

        public void OptimizeDatabase()
        {
            using (var con = Open())
            {
                // VACUUM rebuilds the whole file to reclaim free pages. It cannot run inside a
                // transaction, so it gets its own connection.
                con.Execute("VACUUM");
            }
        }
    }
}
