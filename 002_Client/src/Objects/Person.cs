/*
 * Holds one record as a flat set of string properties, one per column named in the header strings
 * FirstLine and FirstLineWide, declared in the same order as those columns. FirstLineWide begins
 * with every column of FirstLine and then appends more. The properties from NamevollstmitVornamen
 * to weitererErziehungsberechtigterVornamen match FirstLine, and those from Skript109 onward match
 * the appended part. Nothing here parses, validates or formats: properties hold raw text, start
 * out null, and InitMehrfach can overwrite all of them at once with the MehrfachAuswahl marker
 * through reflection.
 */
using System.Reflection;

namespace Client.Objects {
    public class Person {
        /// <summary>
        /// Fixed marker text that InitMehrfach writes into every writable public string property.
        /// Being private, this constant is out of reach outside the class, so code elsewhere can
        /// only compare against the literal text itself.
        /// </summary>
        private const string MehrfachAuswahl = "***Mehrfachauswahl***";

        /// <summary>
        /// Header row in which each column name is wrapped in double quotes and names are separated
        /// by semicolons, with no separator after the last one. Its column order matches the
        /// declaration order of the properties from NamevollstmitVornamen through
        /// weitererErziehungsberechtigterVornamen. Inserting, removing or moving a name here
        /// without doing the same to the properties shifts every later column against its property.
        /// Names keep their exact spelling, spacing and punctuation, so any exact text comparison
        /// against this header depends on those details.
        /// </summary>
        internal const string FirstLine = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\"";

        /// <summary>
        /// Same quoting and separators as FirstLine, and it starts with the same column names in
        /// the same order. It then appends further columns, from "Skript 109" to "weitere/r
        /// Erziehungsberechtigte/r Kommunikationsadressen", which line up in order with the
        /// properties from Skript109 to weitererErziehungsberechtigterKommunikationsadressen. The
        /// shared part is written out again rather than built from FirstLine, so a change to a
        /// shared column name has to be made in both strings to keep them alike.
        /// </summary>
        internal const string FirstLineWide = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\";\"Skript 109\";\"Erziehungsberechtigte/r Ortsteil der Anschrift\";\"weitere/r Erziehungsberechtigte/r Ortsteil der Anschrift\";\"Schüler/in Ortsteil der Anschrift\";\"gewöhnl. Aufenthalt Ortsteil der Anschrift\";\"Erziehungsberechtigte/r auskunftsberechtigt\";\"Erziehungsberechtigte/r Hauptansprechpartner\";\"Erziehungsberechtigte/r Staat\";\"gewöhnl. Aufenthalt Kommunikationsadressen\";\"Erziehungsberechtigte/r Verteiler\";\"gewöhnl. Aufenthalt Briefanrede\";\"gewöhnl. Aufenthalt Verteiler\";\"Personen der Anschriften\";\"Schüler/in auskunftsberechtigt\";\"Schüler/in Briefanrede\";\"Schüler/in Kommunikationsadressen\";\"Schüler/in Landkreis der Anschrift.Anzeigeform\";\"Schüler/in Staat\";\"Schüler/in Verteiler\";\"Telefon des Vaters\";\"Telefon der Mutter\";\"weitere Anschrift (Heim) Anrede bei Anschrift\";\"weitere Anschrift (Heim) Art\";\"weitere Anschrift (Heim) E-Mail\";\"weitere Anschrift (Heim) einzeilig\";\"weitere Anschrift (Heim) Etikett\";\"weitere Anschrift (Heim) Fax\";\"weitere Anschrift (Heim) GKZ\";\"weitere Anschrift (Heim) Kommunikationsadressen\";\"weitere Anschrift (Heim) Mobil\";\"weitere Anschrift (Heim) Name\";\"weitere Anschrift (Heim) Ortsteil\";\"weitere Anschrift (Heim) Telefon\";\"weitere Anschrift (Heim) Verteiler\";\"weitere Erziehungsberechtigte/r Staat\";\"weitere/r Erziehungsberechtigte/r Anschrift GKZ\";\"Erziehungsberechtigte/r Anschrift GKZ\";\"Schüler/in Anschrift GKZ\";\"weitere/r Erziehungsberechtigte/r auskunftsberechtigt\";\"weitere/r Erziehungsberechtigte/r Hauptansprechpartner\";\"weitere/r Erziehungsberechtigte/r Verteiler\";\"Anmeldung an dieser Schule an\";\"Austritt am (voraussichtlich)\";\"Austritt in Schule - Bezeichnung\";\"Austritt/Übertritt wohin.Kurzform\";\"Austritt/Übertritt wohin.Langform\";\"Austritt/Übertritt wohin.Anzeigeform\";\"Einschulung Stichtag\";\"Einschulungsjahr (Datum)\";\"Eintritt in diese Schule am\";\"Eintritt in die Jahrgangsstufe.Kurzform\";\"Schuljahr des Austrittsdatums\";\"Alter\";\"Erfüllung der Vollzeitschulpflicht\";\"Jahr der Erfüllung der Vollzeitschulpflicht.Kurzform\";\"Muttersprache / Verkehrssprache.Langform\";\"voraussichtlicher Austritt am\";\"volljährig am\";\"Jahr des mittleren Schulabschlusses\";\"weitere/r Erziehungsberechtigte/r Kommunikationsadressen\"";

        /// <summary>
        /// Most property names are the column names with spaces, dots, slashes, hyphens and
        /// parentheses removed, letter case kept, and umlauts written as two letters. For example,
        /// "Name vollst. mit Vornamen" becomes NamevollstmitVornamen and "Schüler/in Anschrift PLZ"
        /// becomes SchuelerinAnschriftPLZ. Every property in the class is a plain string
        /// auto-property, null until it is assigned or InitMehrfach runs.
        /// </summary>
        public string NamevollstmitVornamen { get; set; }

        public string VornamenNamevollst { get; set; }

        public string lokalesDifferenzierungsmerkmal { get; set; }

        public string Familienname { get; set; }

        public string Namensbestandteilvorangestellt { get; set; }

        public string Namensbestandteilnachgestellt { get; set; }

        public string Vornamen { get; set; }

        public string Rufname { get; set; }

        public string MWKurzform { get; set; }

        public string MWSchluessel { get; set; }

        public string AnredeKurzform { get; set; }

        /// <summary>
        /// Geburtsdatum and the two Geburtsjahrgang properties are independent strings; nothing
        /// here derives one from another, so they can disagree if assigned inconsistently.
        /// </summary>
        public string Geburtsdatum { get; set; }

        public string GeburtsjahrgangJJJJ { get; set; }

        public string GeburtsjahrgangJJ { get; set; }

        public string Geburtsort { get; set; }

        public string GeburtslandKurzform { get; set; }

        public string GeburtslandAnzeigeform { get; set; }

        public string StaatsangehoerigkeitAnzeigeform { get; set; }

        public string StaatsangehoerigkeitKurzform { get; set; }

        public string StaatsangehoerigkeitLangform { get; set; }

        public string Bekenntnis { get; set; }

        /// <summary>
        /// Start of the Erziehungsberechtigter block, which runs through
        /// ErziehungsberechtigterFunktion in header order. Several of its address and contact
        /// fields recur, in a different order, in the Schuelerin, gewoehnlAufenthalt and
        /// weitererErziehungsberechtigter blocks below, because each block follows its own header
        /// columns.
        /// </summary>
        public string ErziehungsberechtigtervollstaendigerName { get; set; }

        public string ErziehungsberechtigterName { get; set; }

        public string ErziehungsberechtigterVornamen { get; set; }

        public string ErziehungsberechtigterAnredebeiAnschrift { get; set; }

        public string ErziehungsberechtigterArtSchluessel { get; set; }

        public string ErziehungsberechtigterArtLangform { get; set; }

        public string ErziehungsberechtigterTelefon { get; set; }

        public string ErziehungsberechtigterMobil { get; set; }

        public string ErziehungsberechtigterAnschrifteinzeilig { get; set; }

        public string ErziehungsberechtigterAnschriftzweizeilig { get; set; }

        public string ErziehungsberechtigterStrasse { get; set; }

        public string ErziehungsberechtigterHausnummer { get; set; }

        public string ErziehungsberechtigterAnschriftPLZ { get; set; }

        public string ErziehungsberechtigterAnschriftOrt { get; set; }

        public string ErziehungsberechtigterFax { get; set; }

        public string ErziehungsberechtigterEMail { get; set; }

        public string ErziehungsberechtigterKommunikationsadressen { get; set; }

        public string ErziehungsberechtigterAkadGradKurzform { get; set; }

        public string ErziehungsberechtigterFunktion { get; set; }

        /// <summary>
        /// Matches the header column that has two spaces after "Schüler/in"; the property name
        /// drops both spaces, so it reads like its neighbours even though the column text differs
        /// from them.
        /// </summary>
        public string SchuelerinAnschriftzweizeilig { get; set; }

        public string SchuelerinAnschrifteinzeilig { get; set; }

        public string SchuelerinAnredebeiAnschrift { get; set; }

        public string SchuelerinTelefon { get; set; }

        public string SchuelerinMobil { get; set; }

        public string SchuelerinEMail { get; set; }

        public string SchuelerinFax { get; set; }

        public string SchuelerinStrasse { get; set; }

        public string SchuelerinHausnummer { get; set; }

        public string SchuelerinAnschriftPLZ { get; set; }

        public string SchuelerinAnschriftOrt { get; set; }

        public string Schuelerinwohntbei { get; set; }

        /// <summary>
        /// Within the FirstLine part, the gewoehnlAufenthalt block has no Strasse, Hausnummer, PLZ
        /// or Ort properties; only the einzeilig and zweizeilig Anschrift properties carry its
        /// address text. Its Ortsteil, Kommunikationsadressen, Briefanrede and Verteiler properties
        /// come later, among the FirstLineWide columns.
        /// </summary>
        public string gewoehnlAufenthaltArtderSchueleranschrift { get; set; }

        public string gewoehnlAufenthaltAnschrifteinzeilig { get; set; }

        public string gewoehnlAufenthaltAnschriftzweizeilig { get; set; }

        public string gewoehnlAufenthaltAnredebeiAnschrift { get; set; }

        public string gewoehnlAufenthaltTelefon { get; set; }

        public string gewoehnlAufenthaltMobil { get; set; }

        public string gewoehnlAufenthaltFax { get; set; }

        public string gewoehnlAufenthaltEMail { get; set; }

        /// <summary>
        /// The name properties of this block (vollstaendigerName, Name, Vornamen) are not here but
        /// after KlasseimVorjahr, because the header puts those columns there. Grouping them here
        /// would break the positional match with the header.
        /// </summary>
        public string weitererErziehungsberechtigterAnschrifteinzeilig { get; set; }

        public string weitererErziehungsberechtigterAnschriftzweizeilig { get; set; }

        public string weitererErziehungsberechtigterArtLangform { get; set; }

        public string weitererErziehungsberechtigterArtSchluessel { get; set; }

        public string weitererErziehungsberechtigterAnredebeiAnschrift { get; set; }

        public string weitererErziehungsberechtigterTelefon { get; set; }

        public string weitererErziehungsberechtigterMobil { get; set; }

        public string weitererErziehungsberechtigterFax { get; set; }

        public string weitererErziehungsberechtigterEMail { get; set; }

        public string weitererErziehungsberechtigterStrasse { get; set; }

        public string weitererErziehungsberechtigterHausnummer { get; set; }

        public string weitererErziehungsberechtigterAnschriftPLZ { get; set; }

        public string weitererErziehungsberechtigterAnschriftOrt { get; set; }

        /// <summary>
        /// This middle stretch mixes topics exactly as the header does.
        /// MutterspracheVerkehrsspracheAnzeigeform sits here, its Kurzform comes after
        /// ReligionszugehoerigkeitSchluessel, and its Langform appears only among the FirstLineWide
        /// columns near the end.
        /// </summary>
        public string MutterspracheVerkehrsspracheAnzeigeform { get; set; }

        /// <summary>
        /// Klasse, Klassengruppe and KlasseimVorjahr are separate texts; no property here is
        /// computed from another.
        /// </summary>
        public string Klasse { get; set; }

        public string Klassengruppe { get; set; }

        public string JahrgangsstufeAnzeigeform { get; set; }

        public string JahrgangsstufeKurzform { get; set; }

        public string VaterFamilienname { get; set; }

        public string MutterFamilienname { get; set; }

        public string SchuelerinEtikett { get; set; }

        public string ErziehungsberechtigterEtikett { get; set; }

        public string weitererErziehungsberechtigterEtikett { get; set; }

        public string gewoehnlAufenthaltEtikett { get; set; }

        public string ErziehungsberechtigterAnredeAnzeigeform { get; set; }

        public string weitererErziehungsberechtigterAnredeAnzeigeform { get; set; }

        public string Haltestelle1Langform { get; set; }

        public string Haltestelle2Langform { get; set; }

        public string LaengedesSchulwegsinkm { get; set; }

        /// <summary>
        /// The four Religionszugehoerigkeit properties follow the header's Anzeigeform, Kurzform,
        /// Langform, Schluessel order. Bekenntnis, near the top, is a separate column and property.
        /// </summary>
        public string ReligionszugehoerigkeitAnzeigeform { get; set; }

        public string ReligionszugehoerigkeitKurzform { get; set; }

        public string ReligionszugehoerigkeitLangform { get; set; }

        public string ReligionszugehoerigkeitSchluessel { get; set; }

        public string MutterspracheVerkehrsspracheKurzform { get; set; }

        public string Schulbesuchsjahr { get; set; }

        public string Staatsangehoerigkeitentschluesselt { get; set; }

        public string WeitereStaatsangehoerigkeitLangform { get; set; }

        public string Zuzugsdatum { get; set; }

        public string ZuzugsartLangform { get; set; }

        public string Behinderungsgrad { get; set; }

        public string JahrgangsstufeStichtagKurzform { get; set; }

        public string JahrgangsstufeStichtagVorjahrKurzform { get; set; }

        public string SortierungderSchuelerindenKlassenlisten { get; set; }

        public string MWLangform { get; set; }

        public string KlasseimVorjahr { get; set; }

        /// <summary>
        /// These three properties close the FirstLine part, and
        /// weitererErziehungsberechtigterVornamen matches the last column of FirstLine.
        /// </summary>
        public string weitererErziehungsberechtigterVollstaendigerName { get; set; }

        public string weitererErziehungsberechtigterName { get; set; }

        public string weitererErziehungsberechtigterVornamen { get; set; }

        /// <summary>
        /// First property that corresponds only to a FirstLineWide column ("Skript 109"). From here
        /// to the end of the class, each property matches one appended column, in order.
        /// </summary>
        public string Skript109 { get; set; }

        public string ErziehungsberechtigterOrtsteilderAnschrift { get; set; }

        public string weitererErziehungsberechtigterOrtsteilderAnschrift { get; set; }

        public string SchuelerinOrtsteilderAnschrift { get; set; }

        public string gewoehnlAufenthaltOrtsteilderAnschrift { get; set; }

        public string Erziehungsberechtigterauskunftsberechtigt { get; set; }

        public string ErziehungsberechtigterHauptansprechpartner { get; set; }

        public string ErziehungsberechtigterStaat { get; set; }

        public string gewoehnlAufenthaltKommunikationsadressen { get; set; }

        public string ErziehungsberechtigterVerteiler { get; set; }

        public string gewoehnlAufenthaltBriefanrede { get; set; }

        public string gewoehnlAufenthaltVerteiler { get; set; }

        public string PersonenderAnschriften { get; set; }

        public string Schuelerinauskunftsberechtigt { get; set; }

        public string SchuelerinBriefanrede { get; set; }

        public string SchuelerinKommunikationsadressen { get; set; }

        public string SchuelerinLandkreisderAnschriftAnzeigeform { get; set; }

        public string SchuelerinStaat { get; set; }

        public string SchuelerinVerteiler { get; set; }

        public string TelefondesVaters { get; set; }

        public string TelefonderMutter { get; set; }

        /// <summary>
        /// The weitereAnschriftHeim block follows the header, which lists these columns
        /// alphabetically (Anrede, Art, E-Mail, einzeilig, Etikett and so on). That differs from
        /// the ordering of the other address blocks, but the property order still has to mirror the
        /// header.
        /// </summary>
        public string weitereAnschriftHeimAnredebeiAnschrift { get; set; }

        public string weitereAnschriftHeimArt { get; set; }

        public string weitereAnschriftHeimEMail { get; set; }

        public string weitereAnschriftHeimeinzeilig { get; set; }

        public string weitereAnschriftHeimEtikett { get; set; }

        public string weitereAnschriftHeimFax { get; set; }

        public string weitereAnschriftHeimGKZ { get; set; }

        public string weitereAnschriftHeimKommunikationsadressen { get; set; }

        public string weitereAnschriftHeimMobil { get; set; }

        public string weitereAnschriftHeimName { get; set; }

        public string weitereAnschriftHeimOrtsteil { get; set; }

        public string weitereAnschriftHeimTelefon { get; set; }

        public string weitereAnschriftHeimVerteiler { get; set; }

        /// <summary>
        /// This name starts with weitere rather than weiterer like its neighbours, so a search by
        /// the prefix weitererErziehungsberechtigter misses it.
        /// </summary>
        public string weitereErziehungsberechtigterStaat { get; set; }

        public string weitererErziehungsberechtigterAnschriftGKZ { get; set; }

        public string ErziehungsberechtigterAnschriftGKZ { get; set; }

        public string SchuelerinAnschriftGKZ { get; set; }

        public string weitererErziehungsberechtigterauskunftsberechtigt { get; set; }

        public string weitererErziehungsberechtigterHauptansprechpartner { get; set; }

        public string weitererErziehungsberechtigterVerteiler { get; set; }

        /// <summary>
        /// The remaining properties hold Anmeldung, Austritt, Einschulung and Eintritt values in
        /// header order; the three AustrittUebertrittwohin forms are separate strings, not derived
        /// from one another.
        /// </summary>
        public string AnmeldungandieserSchulean { get; set; }

        public string Austrittamvoraussichtlich { get; set; }

        public string AustrittinSchuleBezeichnung { get; set; }

        public string AustrittUebertrittwohinKurzform { get; set; }

        public string AustrittUebertrittwohinLangform { get; set; }

        public string AustrittUebertrittwohinAnzeigeform { get; set; }

        public string EinschulungStichtag { get; set; }

        public string EinschulungsjahrDatum { get; set; }

        public string EintrittindieseSchuleam { get; set; }

        public string EintrittindieJahrgangsstufeKurzform { get; set; }

        public string SchuljahrdesAustrittsdatums { get; set; }

        /// <summary>
        /// Alter, like the date and number-like properties such as LaengedesSchulwegsinkm and
        /// Behinderungsgrad, is stored as text. The class accepts empty, non-numeric or
        /// inconsistent values as they are assigned.
        /// </summary>
        public string Alter { get; set; }

        public string ErfuellungderVollzeitschulpflicht { get; set; }

        public string JahrderErfuellungderVollzeitschulpflichtKurzform { get; set; }

        public string MutterspracheVerkehrsspracheLangform { get; set; }

        public string voraussichtlicherAustrittam { get; set; }

        public string volljaehrigam { get; set; }

        public string JahrdesmittlerenSchulabschlusses { get; set; }

        /// <summary>
        /// Last property, matching the last column of FirstLineWide. A column appended to
        /// FirstLineWide needs a new property after this one so that both orders stay aligned.
        /// </summary>
        public string weitererErziehungsberechtigterKommunikationsadressen { get; set; }



        /// <summary>
        /// Overwrites every public instance string property that has a setter with MehrfachAuswahl,
        /// discarding any earlier values. All properties declared in this class are writable
        /// strings, so after the call each one of them equals the marker. A caller that wants
        /// marker defaults must call this first and assign real values afterwards, since any value
        /// set before the call is lost.
        /// </summary>
        public void InitMehrfach() {
            // GetType() returns the runtime type, so on a subclass instance the loop also covers
            // that subclass's public instance properties. Static and non-public properties are
            // excluded by the binding flags. Reflection does not promise an order, but since every
            // matching property gets the same value, the order has no effect on the result.
            foreach (PropertyInfo i in this.GetType().GetProperties(BindingFlags.Instance | BindingFlags.Public)) {
                // The type test skips properties of other types, which keep their values, and
                // CanWrite skips get-only properties, on which SetValue would throw.
                if ((i.PropertyType == typeof(string)) && (i.CanWrite)) {
                    // The value passed is the same constant for every property, so after the call
                    // no property can be told apart from another by its content.
                    i.SetValue(this, MehrfachAuswahl);
                }
            }
        }
    }
}
