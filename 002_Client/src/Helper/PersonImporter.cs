/*
 * Reads a semicolon-separated CSV export of pupils or teachers and turns its data rows into typed
 * objects. The first line must exactly match one of the known header constants (case ignored),
 * which selects an ImportFormat for the configured Person kind. That header is then swapped for
 * the field names the database supplies for that kind and format. The rebuilt text is written to
 * an in-memory stream and parsed by CsvFile into Schueler or Lehrer records. The Person value
 * given to the constructor drives both the header check and the record type.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

using Client.Extensions;
using Client.Interfaces;
using Client.Objects;

namespace Client.Helper
{
    /// <summary>
    /// Holds one database handle and one Person kind for its whole life, so an instance only
    /// imports files for that kind; a second kind needs a second instance.
    /// </summary>
    internal class PersonImporter
    {
        /// <summary>
        /// Expected header for the wide pupil export: quoted column names joined by semicolons. It
        /// starts with every column of DESCRIBED_TO_HASH_SCHUELER and then adds more, but because
        /// matching compares whole lines, a default-format header never matches it.
        /// </summary>
        private const string WIDE_TO_HASH_SCHUELER = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\";\"Skript 109\";\"Erziehungsberechtigte/r Ortsteil der Anschrift\";\"weitere/r Erziehungsberechtigte/r Ortsteil der Anschrift\";\"Schüler/in Ortsteil der Anschrift\";\"gewöhnl. Aufenthalt Ortsteil der Anschrift\";\"Erziehungsberechtigte/r auskunftsberechtigt\";\"Erziehungsberechtigte/r Hauptansprechpartner\";\"Erziehungsberechtigte/r Staat\";\"gewöhnl. Aufenthalt Kommunikationsadressen\";\"Erziehungsberechtigte/r Verteiler\";\"gewöhnl. Aufenthalt Briefanrede\";\"gewöhnl. Aufenthalt Verteiler\";\"Personen der Anschriften\";\"Schüler/in auskunftsberechtigt\";\"Schüler/in Briefanrede\";\"Schüler/in Kommunikationsadressen\";\"Schüler/in Landkreis der Anschrift.Anzeigeform\";\"Schüler/in Staat\";\"Schüler/in Verteiler\";\"Telefon des Vaters\";\"Telefon der Mutter\";\"weitere Anschrift (Heim) Anrede bei Anschrift\";\"weitere Anschrift (Heim) Art\";\"weitere Anschrift (Heim) E-Mail\";\"weitere Anschrift (Heim) einzeilig\";\"weitere Anschrift (Heim) Etikett\";\"weitere Anschrift (Heim) Fax\";\"weitere Anschrift (Heim) GKZ\";\"weitere Anschrift (Heim) Kommunikationsadressen\";\"weitere Anschrift (Heim) Mobil\";\"weitere Anschrift (Heim) Name\";\"weitere Anschrift (Heim) Ortsteil\";\"weitere Anschrift (Heim) Telefon\";\"weitere Anschrift (Heim) Verteiler\";\"weitere Erziehungsberechtigte/r Staat\";\"weitere/r Erziehungsberechtigte/r Anschrift GKZ\";\"Erziehungsberechtigte/r Anschrift GKZ\";\"Schüler/in Anschrift GKZ\";\"weitere/r Erziehungsberechtigte/r auskunftsberechtigt\";\"weitere/r Erziehungsberechtigte/r Hauptansprechpartner\";\"weitere/r Erziehungsberechtigte/r Verteiler\";\"Anmeldung an dieser Schule an\";\"Austritt am (voraussichtlich)\";\"Austritt in Schule - Bezeichnung\";\"Austritt/Übertritt wohin.Kurzform\";\"Austritt/Übertritt wohin.Langform\";\"Austritt/Übertritt wohin.Anzeigeform\";\"Einschulung Stichtag\";\"Einschulungsjahr (Datum)\";\"Eintritt in diese Schule am\";\"Eintritt in die Jahrgangsstufe.Kurzform\";\"Schuljahr des Austrittsdatums\";\"Alter\";\"Erfüllung der Vollzeitschulpflicht\";\"Jahr der Erfüllung der Vollzeitschulpflicht.Kurzform\";\"Muttersprache / Verkehrssprache.Langform\";\"voraussichtlicher Austritt am\";\"volljährig am\";\"Jahr des mittleren Schulabschlusses\";\"weitere/r Erziehungsberechtigte/r Kommunikationsadressen\"";

        /// <summary>
        /// Expected header for the default pupil export. Any added, missing, reordered or renamed
        /// column, or stray whitespace, makes the file fail the check in ReadPersonsFromCsv.
        /// </summary>
        private const string DESCRIBED_TO_HASH_SCHUELER = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\"";

        /// <summary>
        /// Expected header for the teacher export; teachers have only this one accepted layout,
        /// which maps to ImportFormat.Default.
        /// </summary>
        private const string DESCRIBED_TO_HASH_LEHRER = "\"Akademischer Grad\";\"Alter am Beginn des Schuljahrs\";\"Alter am Ende des Schuljahrs\";\"Alter am Stichtag Februar\";\"Anrede\";\"FAMILIENNAME\";\"Familienname\";\"Familienname mit Namensbest\";\"Familienname, Rufname\";\"Familienname, Vornamen\";\"Geburtsdatum\";\"Geburtsname\";\"Geburtsort\";\"Geschlecht\";\"Geschlecht (entschl.)\";\"Namensbestandteil nachgestellt\";\"Namensbestandteil vorangestellt\";\"Rufname\";\"Staatsangehörigkeit\";\"Staatsangehörigkeit (entschl.)\";\"vollständiger Name\";\"Vornamen\";\"Zeugnisunterschrift Zeile1\";\"Zeugnisunterschrift Zeile2\";\"Anschrift einzeilig\";\"Hausnummer\";\"Ort\";\"Ortsteil\";\"PLZ\";\"Straße\";\"Staat.Anzeigeform\";\"Staat.Kurzform\";\"Staat.Langform\";\"Staat.Schlüssel\";\"E-Mail\";\"Handynummer\";\"Telefonnummer\";\"lokales Differenzierungsmerkmal\";\"Klassenleitung Klasse\";\"Klassenleitung Art\";\"Klassenleitung Art (entschl.)\";\"Amtsbezeichnung.Anzeigeform\";\"Amtsbezeichnung.Kurzform\";\"Amtsbezeichnung.Langform\";\"Amtsbezeichnung (entschl.).Anzeigeform\";\"Amtsbezeichnung (entschl.).Kurzform\";\"Amtsbezeichnung (entschl.).Langform\";\"Amtsbezeichnung m/w\";\"Amtsbezeichnung m/w (entschl.)\";\"Dienstherr (entschl.)\";\"Lehramt (entschl.)\";\"Lehramt2 (entschl.)\";\"Stammschule\";\"Ist Teilzeitlehrkraft\";\"Ist Vollzeitlehrkraft\"";

        /// <summary>
        /// Source of the replacement column names, queried once per import with the Person kind and
        /// the detected format.
        /// </summary>
        private readonly IDb _db;
        /// <summary>
        /// Selects both which header constants are accepted and whether rows become Schueler or
        /// Lehrer objects.
        /// </summary>
        private readonly Person _person;

        internal PersonImporter(IDb db, Person person)
        {
            this._db = db;
            this._person = person;
        }

        /// <summary>
        /// Returns a fully materialised array of Schueler or Lehrer objects typed as object; header
        /// detection happens before any parsing, so a rejected file is not parsed at all.
        /// </summary>
        internal IEnumerable<object> ReadPersonsFromCsv(string sourceFile)
        {
            // The whole file is loaded into memory because the first line is inspected separately
            // and the rest is copied after a new header. An empty file has no element 0, so the
            // next line throws ArgumentOutOfRangeException.
            var fileLines = File.ReadLines(sourceFile).ToList();

            // File.ReadLines already strips line terminators, so the trim only removes a trailing
            // line-feed character left inside the line; other trailing characters such as spaces
            // or a lone carriage return stay and make every comparison fail.
            string firstLine = fileLines[0].TrimEnd('\n');

            // Stays None unless a header matches, and None is what triggers the rejection below.
            ImportFormat importformat = ImportFormat.None;

            switch (this._person)
            {
                // Wide is tested first, but because each test is a full-line equality, at most one
                // can match and the order does not change the result.
                case Person.Schueler:
                    // Ordinal comparison ignoring case: a header written entirely in upper case
                    // still matches, but a header with the same names in another order does not.
                    if (firstLine.Equals(WIDE_TO_HASH_SCHUELER, StringComparison.OrdinalIgnoreCase))
                    {
                        importformat = ImportFormat.Wide;
                        break;
                    }

                    if (firstLine.Equals(DESCRIBED_TO_HASH_SCHUELER, StringComparison.OrdinalIgnoreCase))
                    {
                        importformat = ImportFormat.Default;
                        break;
                    }
                    // Reached when neither pupil header matches, leaving the format at None.
                    break;

                // Teacher files can only be Default; a pupil header given to a teacher importer
                // stays None and is rejected.
                case Person.Lehrer:
                    if (firstLine.Equals(DESCRIBED_TO_HASH_LEHRER, StringComparison.OrdinalIgnoreCase))
                    {
                        importformat = ImportFormat.Default;
                        break;
                    }
                    break;
            }

            // One exception covers every mismatch: empty header, wrong person kind, or a changed
            // column list. It carries no detail about which column differed.
            if (importformat == ImportFormat.None)
            {
                // Thrown before the database is queried, so a wrong file causes no further work.
                throw new ApplicationException("Die Importdatei hat den falschen Aufbau");
            }

            // The file's own header is discarded and replaced by the names returned for this kind
            // and format, so the CSV reader sees those names as column headings. For example, a
            // pupil file detected as Wide gets the Wide field list, and each name becomes one
            // column in file order.
            var csvHeaderAsExportFormat = string.Join(";", this._db.GetFieldNamesForPerson(this._person, importformat));
            // The replacement header goes first, followed by every remaining row unchanged, so row
            // count and column positions are kept.
            var list = new List<string> { csvHeaderAsExportFormat };
            // Skip(1) drops exactly the original header; rows with blank content are copied as
            // they are.
            list.AddRange(fileLines.Skip(1));

            // The rebuilt CSV lives only in memory and is disposed when the method returns, after
            // parsing has finished.
            using (var memoryStream = new MemoryStream())
            {
                // leaveOpen is true so that disposing the writer at the end of its block flushes
                // the buffered text into the stream without closing it; closing it would leave
                // nothing readable for the parser.
                using (var streamWriter = new StreamWriter(memoryStream, Encoding.UTF8, 1024, true))
                {
                    foreach (string line in list)
                    {
                        // WriteLine uses the platform's newline, so rows end with that sequence
                        // regardless of what the source file used.
                        streamWriter.WriteLine(line);
                    }
                }

                // The writer left the position at the end; rewinding to 0 lets the parser start at
                // the new header instead of seeing an empty stream.
                memoryStream.Position = 0;
                switch (this._person)
                {
                    case Person.Schueler:
                        // ToArray reads every row while the memory stream is still open; returning
                        // the reader itself would let enumeration start only after the using block
                        // had disposed the stream.
                        return CsvFile.GetReader<Schueler>(new CsvSource(memoryStream)).ToArray();
                    case Person.Lehrer:
                        // Same pattern for teachers, using the Lehrer record type with the Default
                        // field names.
                        return CsvFile.GetReader<Lehrer>(new CsvSource(memoryStream)).ToArray();
                    default:
                        return null;
                }
            }
        }
    }
}
