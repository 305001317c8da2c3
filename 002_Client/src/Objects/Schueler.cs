/*
 * Holds one student record as a flat set of string properties, one per column of a
 * semicolon-separated export whose header rows are kept as two constants. The properties are
 * declared in the same order as the quoted column names in those headers. Each property name
 * closely follows its column name, with spaces, dots, slashes, hyphens and brackets dropped and
 * umlauts written out, so a column can be matched to its property by position and, in most cases,
 * by name. InitMehrfach uses reflection to overwrite every writable string property with one
 * marker value, which turns an instance into a placeholder record. Nothing here reads or parses a
 * row; the class only stores the values and the header texts.
 */
using Infragistics.Win.UltraWinGrid;

namespace Client.Objects
{
    /// <summary>
    /// There is no constructor and no initializer on any property, so a new instance starts with
    /// every property null until a caller fills it or calls InitMehrfach.
    /// </summary>
    public class Schueler
    {
        /// <summary>
        /// This is the value InitMehrfach writes into every writable string property. Because it is
        /// private, it cannot be referenced from outside this class, so a caller that needs to
        /// recognise the marker has to use the same literal text.
        /// </summary>
        private const string MehrfachAuswahl = "***Mehrfachauswahl***";

        /// <summary>
        /// Header row of quoted, semicolon-separated column names. Its columns match the properties
        /// from NamevollstmitVornamen through weitererErziehungsberechtigterVornamen, in
        /// declaration order. The text is an exact literal, including the doubled space in
        /// "Schüler/in  Anschrift zweizeilig". Any edit to it, even to whitespace or quoting,
        /// changes the resulting string. Being internal, it is visible across the assembly but not
        /// outside it.
        /// </summary>
        internal const string FirstLine = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\"";
        /// <summary>
        /// Extended header that begins with exactly the text of FirstLine. It then appends further
        /// quoted columns, from "Skript 109" to "weitere/r Erziehungsberechtigte/r
        /// Kommunikationsadressen", which correspond in order to the properties from Skript109 to
        /// the end of the class. The two constants are separate literals. A column renamed or added
        /// in FirstLine has to be repeated here by hand, or the shared prefix stops being
        /// identical.
        /// </summary>
        internal const string FirstLineWide = "\"Name vollst. mit Vornamen\";\"Vornamen Name vollst.\";\"lokales Differenzierungsmerkmal\";\"Familienname\";\"Namensbestandteil vorangestellt\";\"Namensbestandteil nachgestellt\";\"Vornamen\";\"Rufname\";\"M/W.Kurzform\";\"M/W.Schlüssel\";\"Anrede.Kurzform\";\"Geburtsdatum\";\"Geburtsjahrgang (JJJJ)\";\"Geburtsjahrgang (JJ)\";\"Geburtsort\";\"Geburtsland.Kurzform\";\"Geburtsland.Anzeigeform\";\"Staatsangehörigkeit.Anzeigeform\";\"Staatsangehörigkeit.Kurzform\";\"Staatsangehörigkeit.Langform\";\"Bekenntnis\";\"Erziehungsberechtige/r vollständiger Name\";\"Erziehungsberechtigte/r Name\";\"Erziehungsberechtigte/r Vornamen\";\"Erziehungsberechtigte/r Anrede bei Anschrift\";\"Erziehungsberechtigte/r Art.Schlüssel\";\"Erziehungsberechtigte/r Art.Langform\";\"Erziehungsberechtigte/r Telefon\";\"Erziehungsberechtigte/r Mobil\";\"Erziehungsberechtigte/r Anschrift einzeilig\";\"Erziehungsberechtigte/r Anschrift zweizeilig\";\"Erziehungsberechtigte/r Strasse\";\"Erziehungsberechtigte/r Hausnummer\";\"Erziehungsberechtigte/r Anschrift PLZ\";\"Erziehungsberechtigte/r Anschrift Ort\";\"Erziehungsberechtigte/r Fax\";\"Erziehungsberechtigte/r E-Mail\";\"Erziehungsberechtigte/r Kommunikationsadressen\";\"Erziehungsberechtigte/r Akad. Grad.Kurzform\";\"Erziehungsberechtige/r Funktion\";\"Schüler/in  Anschrift zweizeilig\";\"Schüler/in Anschrift einzeilig\";\"Schüler/in Anrede bei Anschrift\";\"Schüler/in Telefon\";\"Schüler/in Mobil\";\"Schüler/in E-Mail\";\"Schüler/in Fax\";\"Schüler/in Strasse\";\"Schüler/in Hausnummer\";\"Schüler/in Anschrift PLZ\";\"Schüler/in Anschrift Ort\";\"Schüler/in wohnt bei\";\"gewöhnl. Aufenthalt - Art der Schüleranschrift\";\"gewöhnl. Aufenthalt Anschrift einzeilig\";\"gewöhnl. Aufenthalt Anschrift zweizeilig\";\"gewöhnl. Aufenthalt Anrede bei Anschrift\";\"gewöhnl. Aufenthalt Telefon\";\"gewöhnl. Aufenthalt Mobil\";\"gewöhnl. Aufenthalt Fax\";\"gewöhnl. Aufenthalt E-Mail\";\"weitere/r Erziehungsberechtigte/r Anschrift einzeilig\";\"weitere/r Erziehungsberechtigte/r Anschrift zweizeilig\";\"weitere/r Erziehungsberechtigte/r Art.Langform\";\"weitere/r Erziehungsberechtigte/r Art.Schlüssel\";\"weitere/r Erziehungsberechtigte/r Anrede bei Anschrift\";\"weitere/r Erziehungsberechtigte/r Telefon\";\"weitere/r Erziehungsberechtigte/r Mobil\";\"weitere/r Erziehungsberechtigte/r Fax\";\"weitere/r Erziehungsberechtigte/r E-Mail\";\"weitere Erziehungsberechtigte/r Strasse\";\"weitere Erziehungsberechtigte/r Hausnummer\";\"weitere/r Erziehungsberechtigte/r Anschrift PLZ\";\"weitere/r Erziehungsberechtigte/r Anschrift Ort\";\"Muttersprache / Verkehrssprache.Anzeigeform\";\"Klasse\";\"Klassengruppe\";\"Jahrgangsstufe.Anzeigeform\";\"Jahrgangsstufe.Kurzform\";\"Vater (Familienname)\";\"Mutter (Familienname)\";\"Schüler/in Etikett\";\"Erziehungsberechtigte/r Etikett\";\"weitere/r Erziehungsberechtigte/r Etikett\";\"gewöhnl. Aufenthalt Etikett\";\"Erziehungsberechtigte/r Anrede.Anzeigeform\";\"weitere/r Erziehungsberechtigte/r Anrede.Anzeigeform\";\"Haltestelle1.Langform\";\"Haltestelle2.Langform\";\"Länge des Schulwegs in km\";\"Religionszugehörigkeit.Anzeigeform\";\"Religionszugehörigkeit.Kurzform\";\"Religionszugehörigkeit.Langform\";\"Religionszugehörigkeit.Schlüssel\";\"Muttersprache / Verkehrssprache.Kurzform\";\"Schulbesuchsjahr\";\"Staatsangehörigkeit (entschlüsselt)\";\"Weitere Staatsangehörigkeit.Langform\";\"Zuzugsdatum\";\"Zuzugsart.Langform\";\"Behinderungsgrad\";\"Jahrgangsstufe Stichtag.Kurzform\";\"Jahrgangsstufe Stichtag Vorjahr.Kurzform\";\"Sortierung der Schüler in den Klassenlisten\";\"M/W.Langform\";\"Klasse im Vorjahr\";\"weitere/r Erziehungsberechtige/r vollständiger Name\";\"weitere/r Erziehungsberechtigte/r Name\";\"weitere/r Erziehungsberechtigte/r Vornamen\";\"Skript 109\";\"Erziehungsberechtigte/r Ortsteil der Anschrift\";\"weitere/r Erziehungsberechtigte/r Ortsteil der Anschrift\";\"Schüler/in Ortsteil der Anschrift\";\"gewöhnl. Aufenthalt Ortsteil der Anschrift\";\"Erziehungsberechtigte/r auskunftsberechtigt\";\"Erziehungsberechtigte/r Hauptansprechpartner\";\"Erziehungsberechtigte/r Staat\";\"gewöhnl. Aufenthalt Kommunikationsadressen\";\"Erziehungsberechtigte/r Verteiler\";\"gewöhnl. Aufenthalt Briefanrede\";\"gewöhnl. Aufenthalt Verteiler\";\"Personen der Anschriften\";\"Schüler/in auskunftsberechtigt\";\"Schüler/in Briefanrede\";\"Schüler/in Kommunikationsadressen\";\"Schüler/in Landkreis der Anschrift.Anzeigeform\";\"Schüler/in Staat\";\"Schüler/in Verteiler\";\"Telefon des Vaters\";\"Telefon der Mutter\";\"weitere Anschrift (Heim) Anrede bei Anschrift\";\"weitere Anschrift (Heim) Art\";\"weitere Anschrift (Heim) E-Mail\";\"weitere Anschrift (Heim) einzeilig\";\"weitere Anschrift (Heim) Etikett\";\"weitere Anschrift (Heim) Fax\";\"weitere Anschrift (Heim) GKZ\";\"weitere Anschrift (Heim) Kommunikationsadressen\";\"weitere Anschrift (Heim) Mobil\";\"weitere Anschrift (Heim) Name\";\"weitere Anschrift (Heim) Ortsteil\";\"weitere Anschrift (Heim) Telefon\";\"weitere Anschrift (Heim) Verteiler\";\"weitere Erziehungsberechtigte/r Staat\";\"weitere/r Erziehungsberechtigte/r Anschrift GKZ\";\"Erziehungsberechtigte/r Anschrift GKZ\";\"Schüler/in Anschrift GKZ\";\"weitere/r Erziehungsberechtigte/r auskunftsberechtigt\";\"weitere/r Erziehungsberechtigte/r Hauptansprechpartner\";\"weitere/r Erziehungsberechtigte/r Verteiler\";\"Anmeldung an dieser Schule an\";\"Austritt am (voraussichtlich)\";\"Austritt in Schule - Bezeichnung\";\"Austritt/Übertritt wohin.Kurzform\";\"Austritt/Übertritt wohin.Langform\";\"Austritt/Übertritt wohin.Anzeigeform\";\"Einschulung Stichtag\";\"Einschulungsjahr (Datum)\";\"Eintritt in diese Schule am\";\"Eintritt in die Jahrgangsstufe.Kurzform\";\"Schuljahr des Austrittsdatums\";\"Alter\";\"Erfüllung der Vollzeitschulpflicht\";\"Jahr der Erfüllung der Vollzeitschulpflicht.Kurzform\";\"Muttersprache / Verkehrssprache.Langform\";\"voraussichtlicher Austritt am\";\"volljährig am\";\"Jahr des mittleren Schulabschlusses\";\"weitere/r Erziehungsberechtigte/r Kommunikationsadressen\"";

        #region Properties
        /// <summary>
        /// Every column is kept as a raw string, including dates, years, distances and grades. The
        /// auto-property setters do no parsing, trimming or validation, and an unassigned value
        /// stays null.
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
        public string Geburtsdatum { get; set; }
        /// <summary>
        /// The four-digit and two-digit year properties are independent. Setting one does not
        /// update the other, and nothing here checks that they agree.
        /// </summary>
        public string GeburtsjahrgangJJJJ { get; set; }
        public string GeburtsjahrgangJJ { get; set; }
        public string Geburtsort { get; set; }
        public string GeburtslandKurzform { get; set; }
        public string GeburtslandAnzeigeform { get; set; }
        public string StaatsangehoerigkeitAnzeigeform { get; set; }
        public string StaatsangehoerigkeitKurzform { get; set; }
        public string StaatsangehoerigkeitLangform { get; set; }
        public string Bekenntnis { get; set; }
        public string ErziehungsberechtigtervollstaendigerName { get; set; }
        public string ErziehungsberechtigterName { get; set; }
        public string ErziehungsberechtigterVornamen { get; set; }
        public string ErziehungsberechtigterAnredebeiAnschrift { get; set; }
        public string ErziehungsberechtigterArtSchluessel { get; set; }
        public string ErziehungsberechtigterArtLangform { get; set; }
        public string ErziehungsberechtigterTelefon { get; set; }
        public string ErziehungsberechtigterMobil { get; set; }
        /// <summary>
        /// In this group the one-line address comes before the two-line address, following the
        /// header order.
        /// </summary>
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
        /// Here the two-line address comes first and the one-line address second, the reverse of
        /// the Erziehungsberechtigter group above. The header lists them the same way, so this
        /// order must be kept for any position-based mapping.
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
        /// The gewoehnlAufenthalt group follows the header: address type first, then one-line and
        /// two-line address, salutation and the four contact columns. Its Etikett, Ortsteil,
        /// Kommunikationsadressen, Briefanrede and Verteiler columns appear further down, at the
        /// positions the headers give them.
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
        /// In the weitere/r Erziehungsberechtigte/r group, every property uses the prefix weiterer.
        /// This holds even where the header writes "weitere" without the slash, as for Strasse and
        /// Hausnummer. Matching by exact name would therefore miss those columns, while matching by
        /// position still works.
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
        public string MutterspracheVerkehrsspracheAnzeigeform { get; set; }
        public string Klasse { get; set; }
        public string Klassengruppe { get; set; }
        public string JahrgangsstufeAnzeigeform { get; set; }
        public string JahrgangsstufeKurzform { get; set; }
        /// <summary>
        /// These family-name columns are separate from the Erziehungsberechtigter name properties.
        /// Nothing in this class derives one from the other.
        /// </summary>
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
        /// <summary>
        /// The distance is held as text, so any arithmetic or numeric comparison needs a conversion
        /// first.
        /// </summary>
        public string LaengedesSchulwegsinkm { get; set; }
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
        /// <summary>
        /// The sort key is a string as well, so ordering by it compares text character by
        /// character, not numerically.
        /// </summary>
        public string SortierungderSchuelerindenKlassenlisten { get; set; }
        public string MWLangform { get; set; }
        public string KlasseimVorjahr { get; set; }
        /// <summary>
        /// This and the next two properties are the last columns of FirstLine. Every property
        /// declared after them belongs only to the extended FirstLineWide header.
        /// </summary>
        public string weitererErziehungsberechtigterVollstaendigerName { get; set; }
        public string weitererErziehungsberechtigterName { get; set; }
        public string weitererErziehungsberechtigterVornamen { get; set; }

        /// <summary>
        /// First column that exists only in FirstLineWide. From here to the end of the class,
        /// declaration order follows the columns FirstLineWide appends after its FirstLine prefix.
        /// </summary>
        public string Skript109 { get; set; }

        /// <summary>
        /// The four Ortsteil properties follow the header order: Erziehungsberechtigter, weiterer
        /// Erziehungsberechtigter, Schuelerin, then gewoehnlAufenthalt.
        /// </summary>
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
        /// The weitereAnschriftHeim block is in the header's alphabetical-looking order, from
        /// Anrede bei Anschrift to Verteiler. Inserting a property inside it would shift every
        /// later position.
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
        /// This property is named weitereErziehungsberechtigterStaat, without the trailing r,
        /// unlike the other weiterer properties. Code that builds property names from a prefix
        /// would not reach it.
        /// </summary>
        public string weitereErziehungsberechtigterStaat { get; set; }
        public string weitererErziehungsberechtigterAnschriftGKZ { get; set; }
        public string ErziehungsberechtigterAnschriftGKZ { get; set; }
        public string SchuelerinAnschriftGKZ { get; set; }
        public string weitererErziehungsberechtigterauskunftsberechtigt { get; set; }
        public string weitererErziehungsberechtigterHauptansprechpartner { get; set; }
        public string weitererErziehungsberechtigterVerteiler { get; set; }
        /// <summary>
        /// Date-like columns such as this one, volljaehrigam and EintrittindieseSchuleam are plain
        /// strings. Sorting or comparing them compares text, not dates.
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
        /// Alter is stored exactly as supplied. It is not computed from Geburtsdatum, and this
        /// class does not keep the two in step.
        /// </summary>
        public string Alter { get; set; }
        public string ErfuellungderVollzeitschulpflicht { get; set; }
        public string JahrderErfuellungderVollzeitschulpflichtKurzform { get; set; }
        public string MutterspracheVerkehrsspracheLangform { get; set; }
        public string voraussichtlicherAustrittam { get; set; }
        public string volljaehrigam { get; set; }
        public string JahrdesmittlerenSchulabschlusses { get; set; }
        /// <summary>
        /// Last property and last column of FirstLineWide. A column appended to that header needs
        /// its property appended after this one to keep positions aligned.
        /// </summary>
        public string weitererErziehungsberechtigterKommunikationsadressen { get; set; }

        #endregion

        /// <summary>
        /// Overwrites every public writable string property with the marker, replacing any value
        /// already set. Calling it after real values have been assigned erases them, so it belongs
        /// before any filling. Because it uses GetType(), it sees the runtime type, so a derived
        /// class's public string properties are overwritten too. FirstLine, FirstLineWide and the
        /// marker are constant fields, not properties, so they are not touched.
        /// </summary>
        public void InitMehrfach()
        {
            // GetProperties() with no binding flags returns public properties, both instance and
            // static, and skips non-public ones. All properties in this class are public instance
            // auto-properties, so each loop visits every one of them. The reflection lookup is
            // repeated on every call.
            foreach (var i in this.GetType().GetProperties())
            {
                // The exact type check skips properties of any other type, for example a public
                // int property would keep its default. CanWrite skips getter-only properties, on
                // which SetValue would throw.
                if (i.PropertyType == typeof(string) && i.CanWrite)
                {
                    // This SetValue overload passes no index arguments. The class has no indexers,
                    // but a string indexer with a setter would pass both checks above and make
                    // this call throw. All properties receive the same string instance, which is
                    // harmless because strings are immutable.
                    i.SetValue(this, MehrfachAuswahl);
                }
            }
        }
    }
}
