/*
 * Fills template field values by replacing "$Prefix.Name" placeholders with values from the active
 * client, the form, the clock, a person or a counter. The constructor detects label mode and
 * resolves system, client and form placeholders once into _originalValuesDict. It then copies that
 * into _currentOriginalValuesDict, the working template. Each person replacement first calls
 * RecognizeManualChanges, which writes user edits of text fields into the working template. It
 * then rebuilds all values from the working template and stores them in _replaceResultDict, which
 * the next call compares against. Image placeholders add to _images and counter-key placeholders
 * set ZaehlerKey as side effects of replacement.
 */
using Client.Extensions;
using Client.Interfaces;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Client.Objects;
using Normetor.FormularTypes;

namespace Client.Helper
{
    /// <summary>
    /// Holds per-template state: a resolved baseline, a working copy that absorbs manual edits, and
    /// the last result, so one instance is meant to serve repeated replacements for the same set of
    /// fields.
    /// </summary>
    public class KeywordReplacer
    {
        /// <summary>
        /// Template with system, client and form placeholders already resolved; the baseline that a
        /// reset restores and that SetPersonReplaceResultDict checks for person placeholders.
        /// </summary>
        private readonly Dictionary<string, string> _originalValuesDict;
        /// <summary>
        /// Working template: starts as a copy of _originalValuesDict and takes manually edited
        /// text-field values, so later replacements keep what the user typed.
        /// </summary>
        private Dictionary<string, string> _currentOriginalValuesDict;
        /// <summary>
        /// Result of the last replace call; null before the first one, which makes
        /// RecognizeManualChanges skip its comparison.
        /// </summary>
        private Dictionary<string, string> _replaceResultDict;
        /// <summary>
        /// Images registered by ReplaceImage; each pass that meets an image placeholder with an
        /// existing file appends, and nothing in this class removes entries.
        /// </summary>
        private readonly List<PdfImage> _images = new List<PdfImage>();
        /// <summary>
        /// Maximum length per field, used to cut the previous result before comparing it with the
        /// field's current value.
        /// </summary>
        private readonly Dictionary<string, uint> _fieldLengthDict;
        private readonly Dictionary<string, bool> _fieldIsTextFieldDict;
        private readonly IDb _db;
        public bool IsEtikettenMode { get; }
        /// <summary>
        /// Labels per page taken from "$Etiketten.Anzahl:N"; 0 when label mode is off.
        /// </summary>
        private readonly int _etikettenCount;
        public int EtikettenCount => _etikettenCount;
        public string[] FieldNames => _originalValuesDict.Keys.ToArray();
        /// <summary>
        /// Names of fields whose raw value held at least one system, client or form placeholder,
        /// computed before those placeholders were resolved.
        /// </summary>
        public string[] MandantSystemKeywordFields { get; }
        /// <summary>
        /// May be null; then no $Formular. keywords are built.
        /// </summary>
        private readonly ServerFormular _formular;

        #region Keyword Prefixes

        private const string MANDANT_PREFIX = "$Bauvorhaben.";

        private const string PERSON_PREFIX = "$Schueler.";

        private const string LEHRER_PREFIX = "$Lehrer.";

        private const string ZAEHLER_PREFIX = "$Zaehler.";

        private const string SYSTEM_PREFIX = "$System.";

        private const string ETIKETTEN_PREFIX = "$Etiketten.";

        private const string FORMULAR_PREFIX = "$Formular.";

        #endregion

        #region RegEx

        /// <summary>
        /// Matches "$System.Jahr" with an optional offset, e.g. "$System.Jahr-1" gives operator "-"
        /// and number "1".
        /// </summary>
        private static readonly Regex YearPlaceHolderRegex = new Regex(@"\$System\.Jahr(?<arithmetics>(?<operator>[\+-])(?<number>\d+))?", RegexOptions.Compiled | RegexOptions.IgnoreCase);

        /// <summary>
        /// Matches values of the form "##Target:content", which PrepareOriginalValuesDictionary
        /// moves into the field named Target.
        /// </summary>
        private static readonly Regex ContentForOtherFieldRegex = new Regex(@"\A##(?<fieldname>[^:]+):(?<content>.*)", RegexOptions.Compiled);

        /// <summary>
        /// Matches a page range such as "3-5" inside an image page list.
        /// </summary>
        private static readonly Regex PageRangeRegex = new Regex(@"(?<min>\d+)-(?<max>\d+)", RegexOptions.Compiled);

        /// <summary>
        /// Matcht Zeichenfolgen der Form "$Etiketten.Anzahl:3".
        /// </summary>
        private static readonly Regex EtikettenRegex = new Regex(@"\$Etiketten\.Anzahl:(?<count>\d+)", RegexOptions.Compiled | RegexOptions.IgnoreCase);

        /// <summary>
        /// Matcht Zeichenfolgen der Form "$Etiketten.Anzahl:$(GR.Name$Anrede$)_3" oder "$Etiketten.Anzahl:$(StSchueler.FullName$)_1".
        /// </summary>
        private static readonly Regex EtikettenEntryRegex = new Regex(@"\$\((?<etikettentext>.+?)\$\)_(?<index>\d+)", RegexOptions.Compiled);

        /// <summary>
        /// The key group is greedy, so with two such placeholders in one text it runs up to the
        /// last "@}".
        /// </summary>
        private static readonly Regex ZaehlerKeyRegex = new Regex(@"\$System\.ZaehlerSchluessel@\{(?<key>.*)@}", RegexOptions.Compiled | RegexOptions.IgnoreCase);

        #endregion


        #region Constructor

        /// <summary>
        /// Label mode and the affected-field list are computed from the raw values; the system,
        /// client and form pass then runs once here, so later calls only have to handle person and
        /// counter placeholders.
        /// </summary>
        public KeywordReplacer(IDb db, Dictionary<string, string> valuesDict, Dictionary<string, bool> fieldIsTextFieldDict, bool hasZaehler, ServerFormular formular, Dictionary<string, uint> fieldLengthDict)
        {
            _db = db;
            _formular = formular;
            _fieldLengthDict = fieldLengthDict;
            _fieldIsTextFieldDict = fieldIsTextFieldDict;

            // Runs on the raw values, because the "$Etiketten.Anzahl:N" marker is only removed
            // later by ReplaceKeywordsEtiketten.
            IsEtikettenMode = CheckForEtikettenMode(valuesDict.Values, out _etikettenCount);

            Landkreis landkreis = null;
            Regierung regierung = null;
            Schulamt schulamt = null;
            Verwaltungsgericht verwaltungsgericht = null;

            var mandant = _db.GetAktivenMandant();
            var allSystemMandantFormularKeywords = GetSystemMandantFormularKeywordDict(mandant, formular, landkreis, regierung, schulamt, verwaltungsgericht);
            // Keys are escaped so "$" and "." match literally in the IsMatch test below.
            var keywords = allSystemMandantFormularKeywords.OrderByDescending(x => x.Key).Select(x => Regex.Escape(x.Key)).ToArray();

            // Alle Felder extrahieren, die wenigstens einen System/Mandant/Formular-Platzhalter enthalten
            MandantSystemKeywordFields = valuesDict.Where(entry => keywords.Any(x => Regex.IsMatch(entry.Value, x, RegexOptions.IgnoreCase))).Select(entry => entry.Key).ToArray();

            // ReplaceKeywords reads _currentOriginalValuesDict, so the raw values must be in place
            // before the first pass runs.
            _originalValuesDict = _currentOriginalValuesDict = valuesDict;

            // HasZaehler is still false here because it is only set after this line, so counter
            // placeholders survive this pass and are handled in the person passes.
            _originalValuesDict = ReplaceSystemMandantKeywords(mandant, landkreis, regierung, schulamt, verwaltungsgericht);
            // A separate copy, so manual edits written into the working template never alter the
            // baseline.
            _currentOriginalValuesDict = new Dictionary<string, string>(_originalValuesDict);
            HasZaehler = hasZaehler;
        }

        #endregion


        #region Properties

        public PdfImage[] Images => _images.ToArray();

        public bool HasZaehler { get; }

        public string ZaehlerKey { get; private set; } = string.Empty;

        public string ZaehlerWert { get; set; }

        #endregion


        #region Public Methods

        /// <summary>
        /// Folds in manual edits (or resets them), then replaces this person's placeholders across
        /// the working template; a null person yields a default instance, so its placeholders
        /// become default values.
        /// </summary>
        public Dictionary<string, string> ReplacePersonKeywords(Type personType, object person, IReadOnlyDictionary<string, string> currentValuesDict = null, bool reset = false)
        {
            RecognizeManualChanges(currentValuesDict, reset);
            var personKeywordDict = GetPersonKeywordDict(personType, person);
            _replaceResultDict = ReplaceKeywords(personKeywordDict);
            return _replaceResultDict;
        }

        /// <summary>
        /// Page N covers persons (N-1)*count up to N*count-1; e.g. page "2" with 3 labels uses
        /// indices 3, 4 and 5. A page that does not parse as a number starts at index 0.
        /// </summary>
        public Dictionary<string, string> ReplacePersonKeywordsEtiketten(Type personType, object[] personsliste, string page, IReadOnlyDictionary<string, string> currentValuesDict = null, bool reset = false)
        {
            RecognizeManualChanges(currentValuesDict, reset);

            var firstIndex = 0;
            var personKeywordDictList = new List<Dictionary<string, string>>();

            if (int.TryParse(page, out var pageInt))
            {
                firstIndex = (pageInt - 1) * _etikettenCount;
            }

            for (var index = firstIndex; index < firstIndex + _etikettenCount; index++)
            {
                // Missing or null persons give a null entry, which makes ReplaceKeywordsEtiketten
                // blank that label's text.
                personKeywordDictList.Add(personsliste != null && index < personsliste.Length && personsliste[index] != null ? GetPersonKeywordDict(personType, personsliste[index]) : null);
            }

            _replaceResultDict = ReplaceKeywordsEtiketten(personKeywordDictList, page);
            return _replaceResultDict;
        }

        /// <summary>
        /// Takes given values into the last result for fields whose baseline holds a person
        /// placeholder, and resets those fields in the working template to the baseline. It relies
        /// on an earlier replace call having set _replaceResultDict.
        /// </summary>
        public void SetPersonReplaceResultDict(Type personType, IReadOnlyDictionary<string, string> currentResultDict)
        {
            // A null person gives a default instance; only the keyword names are needed here.
            var personKeywordDict = GetPersonKeywordDict(personType, null);
            var keywords = personKeywordDict.Keys.Select(Regex.Escape).ToArray();

            foreach (var entry in currentResultDict)
            {
                if (_originalValuesDict.ContainsKey(entry.Key)
                    && keywords.Any(s => Regex.IsMatch(_originalValuesDict[entry.Key], s, RegexOptions.IgnoreCase)))
                {
                    _replaceResultDict[entry.Key] = entry.Value;
                    _currentOriginalValuesDict[entry.Key] = _originalValuesDict[entry.Key];
                }
            }
        }

        /// <summary>
        /// Builds escaped regex patterns for every placeholder known for the person type; an
        /// unrecognized type gets an empty prefix for its properties.
        /// </summary>
        public static string[] GetKeywords(Type personType)
        {
            var resultList = new List<string>();

            var kontextFieldPrefix = string.Empty;

            if (personType == typeof(Schueler))
            {
                kontextFieldPrefix = PERSON_PREFIX;
            }
            else if (personType == typeof(Lehrer))
            {
                kontextFieldPrefix = LEHRER_PREFIX;
            }
            else if (personType == typeof(ZaehlerInfo))
            {
                kontextFieldPrefix = ZAEHLER_PREFIX;
            }

            resultList.AddRange(typeof(Mandant).GetStringPropertyNames(MANDANT_PREFIX).Select(Regex.Escape));
            resultList.AddRange(personType.GetStringPropertyNames(kontextFieldPrefix).Select(Regex.Escape));
            resultList.AddRange(GetSystemPlaceholderDict(true).Keys.Select(Regex.Escape));
            resultList.AddRange(GetEtikettenPlaceholderDict().Keys.Select(Regex.Escape));

            if (personType == typeof(ZaehlerInfo))
            {
                // A fresh form instance supplies the $Formular. keyword names; its values are not
                // used.
                var formular = new ServerFormular();
                resultList.AddRange(GetObjectPlaceholderDict(formular, FORMULAR_PREFIX).Keys.Select(Regex.Escape));
            }

            // Added unescaped, so it acts as a pattern for label blocks rather than as literal
            // text.
            resultList.Add(EtikettenEntryRegex.ToString());

            //WICHTIG für richtige Reihenfolge:
            //1. Etwaiger Platzhalter im Wert der Überschreibungsfelder (zu einem Platzhaltertyp zugehörig) muss *vor* Keywordtext der "kürzere" Platzhalter behandelt werden, damit auch der vollständige Wert überschrieben wird (z.B. $Schueler.Nachname vor $Schueler)
            return resultList.OrderByDescending(x => x).ToArray();
        }

        /// <summary>
        /// For each "##Target:content" value, moves the content into field Target (adding it if
        /// absent) only when it contains a known keyword; the "##" field itself is removed in every
        /// case. E.g. A = "##B:$Schueler.Name" leaves B = "$Schueler.Name" and no A.
        /// </summary>
        public static void PrepareOriginalValuesDictionary(ref Dictionary<string, string> valuesDict, Type personType)
        {
            var personKeywords = GetKeywords(personType);

            // Iterates a snapshot because the loop adds and removes entries.
            foreach (var entry in valuesDict.ToArray())
            {
                var match = ContentForOtherFieldRegex.Match(entry.Value);
                if (match.Success)
                {
                    var fieldname = match.Groups["fieldname"].Value;
                    var contents = match.Groups["content"].Value;

                    if (personKeywords.Any(s => Regex.IsMatch(contents, s, RegexOptions.IgnoreCase)))
                    {
                        valuesDict[fieldname] = contents;
                    }
                    valuesDict.Remove(entry.Key);
                }
            }
        }

        #endregion


        #region Private Methods

        /// <summary>
        /// Prüft, ob der Etikettenmodus aktiv ist.
        /// </summary>
        /// <param name="values"></param>
        /// <param name="count">Enthält nach der Rückgabe die Anzahl der Etiketten, wenn der Modus aktiv ist, ansonsten 0.</param>
        /// <returns>True, wenn der Etikettenmodus aktiv ist, ansonsten False.</returns>
        private static bool CheckForEtikettenMode(IEnumerable<string> values, out int count)
        {
            // The first matching value sets the count; a count beyond the int range makes
            // int.Parse throw OverflowException.
            foreach (var value in values)
            {
                var match = EtikettenRegex.Match(value);
                if (match.Success)
                {
                    count = int.Parse(match.Groups["count"].Value);
                    return true;
                }
            }

            count = 0;
            return false;
        }

        /// <summary>
        /// Prüft, ob das Schablonenfeld gegenüber der Schablone manuell verändert wurde. Wenn ja, dann wird diese Änderung in _currentOriginalValuesDict übernommen.
        /// </summary>
        private void RecognizeManualChanges(IReadOnlyDictionary<string, string> currentValuesDict, bool reset)
        {
            // A reset drops every manual edit by restoring the baseline.
            if (reset)
            {
                _currentOriginalValuesDict = new Dictionary<string, string>(_originalValuesDict);
            }

            else if (currentValuesDict != null && _replaceResultDict != null)
            {
                if (_currentOriginalValuesDict == null)
                {
                    _currentOriginalValuesDict = new Dictionary<string, string>(_originalValuesDict);
                }

                foreach (var fieldname in _originalValuesDict.Keys)
                {
                    // Only text fields are checked. A field counts as edited when its current
                    // value differs from the previous result passed through Substring2 with the
                    // field's length. The indexers expect currentValuesDict, _replaceResultDict
                    // and _fieldLengthDict to hold every field that reaches this comparison.
                    if (_fieldIsTextFieldDict.ContainsKey(fieldname) //Ist Textfeld?
                        && _fieldIsTextFieldDict[fieldname]
                        && _currentOriginalValuesDict.ContainsKey(fieldname)
                        && !string.Equals(currentValuesDict[fieldname], _replaceResultDict[fieldname].Substring2(0, (int) _fieldLengthDict[fieldname]))) //Wurde manuell verändert?
                    {
                        // The typed text becomes the template, so later person replacements leave
                        // that field as the user wrote it.
                        _currentOriginalValuesDict[fieldname] = currentValuesDict[fieldname];
                    }
                }
            }
        }

        private Dictionary<string, string> ReplaceSystemMandantKeywords(Mandant mandant, Landkreis landkreis, Regierung regierung, Schulamt schulamt, Verwaltungsgericht verwaltungsgericht)
        {
            var keywordDict = GetSystemMandantFormularKeywordDict(mandant, _formular, landkreis, regierung, schulamt, verwaltungsgericht);
            return ReplaceKeywords(keywordDict);
        }

        /// <summary>
        /// Rebuilds every field from the working template. Keys are applied in descending order
        /// because Replace is not anchored at the end of a name: "$Schueler.Namenszusatz" sorts
        /// before "$Schueler.Name", so the shorter key cannot eat the start of the longer one.
        /// </summary>
        private Dictionary<string, string> ReplaceKeywords(Dictionary<string, string> keywordDict)
        {
            var newValuesDic = new Dictionary<string, string>();

            foreach (var entry in _currentOriginalValuesDict)
            {
                // Null template values are treated as empty text.
                var text = entry.Value ?? string.Empty;

                foreach (var keyword in keywordDict.OrderByDescending(x => x.Key))
                {
                    // The year keyword goes through its own regex so "+N" and "-N" offsets are
                    // evaluated.
                    if (string.Equals(keyword.Key, "$System.Jahr", StringComparison.OrdinalIgnoreCase))
                    {
                        ReplaceSystemJahr(keyword, ref text);
                    }
                    else if (string.Equals(keyword.Key, "$Bauvorhaben.Logo", StringComparison.OrdinalIgnoreCase)
                        || string.Equals(keyword.Key, "$Bauvorhaben.Siegel", StringComparison.OrdinalIgnoreCase)
                        || string.Equals(keyword.Key, "$Bauvorhaben.Unterschrift", StringComparison.OrdinalIgnoreCase))
                    {
                        // Image keywords are removed from the text and registered as PdfImage
                        // instead of being replaced by their value.
                        ReplaceImage(keyword, ref text);
                    }
                    else
                    {
                        Replace(keyword, ref text);
                    }
                }

                // Counter placeholders are handled after all other keywords; a null ZaehlerWert
                // ends up as empty text through Replace.
                if (HasZaehler)
                {
                    var zaehlerWertEntry = new KeyValuePair<string, string>("$System.ZaehlerWert", ZaehlerWert);
                    Replace(zaehlerWertEntry, ref text);

                    // Each counter-key placeholder is replaced by its own key text, and ZaehlerKey
                    // keeps the last key found.
                    for (var match = ZaehlerKeyRegex.Match(text); match.Success; match = match.NextMatch())
                    {
                        ZaehlerKey = match.Groups["key"].Value;
                        text = ZaehlerKeyRegex.Replace(text, ZaehlerKey ?? string.Empty, 1);
                    }
                }

                newValuesDic.Add(entry.Key, text);
            }
            return newValuesDic;
        }

        /// <summary>
        /// Person placeholders are only replaced inside "$(...$)_N" blocks, each using entry N-1 of
        /// the list. E.g. "$($Schueler.Name$)_2" uses the second person. N must lie between 1 and
        /// the list length, otherwise the indexer throws.
        /// </summary>
        private Dictionary<string, string> ReplaceKeywordsEtiketten(IReadOnlyList<IReadOnlyDictionary<string, string>> keywordDictList, string page)
        {
            var newValuesDic = new Dictionary<string, string>();

            foreach (var entry in _currentOriginalValuesDict)
            {
                var text = entry.Value ?? string.Empty;

                //Zunächst Einträge für Etiketten normal einsetzen
                for (var match = EtikettenEntryRegex.Match(text); match.Success; match = match.NextMatch())
                {
                    var index = int.Parse(match.Groups["index"].Value);
                    var etikettentext = match.Groups["etikettentext"].Value;
                    if (keywordDictList[index - 1] == null)
                    {
                        // No person for this slot, so the whole block becomes empty.
                        etikettentext = string.Empty;
                    }
                    else
                    {
                        ReplaceOnEtikett(keywordDictList[index - 1], ref etikettentext);
                    }
                    text = EtikettenEntryRegex.Replace(text, etikettentext ?? string.Empty, 1);
                }

                //Danach normale (Nicht-Etiketten-) Keywords einsetzen
                foreach (var keyword in GetEtikettenPlaceholderDict(page).OrderByDescending(x => x.Key))
                {
                    if (string.Equals(keyword.Key, "$Etiketten.Anzahl", StringComparison.OrdinalIgnoreCase))
                    {
                        // Removes the "$Etiketten.Anzahl:N" marker; only that form with digits
                        // matches, so a bare "$Etiketten.Anzahl" stays in the text.
                        text = EtikettenRegex.Replace(text, string.Empty);
                    }
                    else
                    {
                        // This replaces "$Etiketten.Seite" with the page string.
                        Replace(keyword, ref text);
                    }
                }

                //Zähler:
                if (HasZaehler)
                {
                    var zaehlerWertEntry = new KeyValuePair<string, string>("$System.ZaehlerWert", ZaehlerWert);
                    Replace(zaehlerWertEntry, ref text);

                    for (var match = ZaehlerKeyRegex.Match(text); match.Success; match = match.NextMatch())
                    {
                        ZaehlerKey = match.Groups["key"].Value;
                        text = ZaehlerKeyRegex.Replace(text, ZaehlerKey ?? string.Empty, 1);
                    }
                }

                newValuesDic.Add(entry.Key, text);
            }
            return newValuesDic;
        }

        /// <summary>
        /// Replaces each occurrence of the key together with an optional mode suffix, which is
        /// consumed with it. ":Numeric" keeps only the digits, e.g. "AB-12 3" gives "123". ":Alias"
        /// looks up a database alias for the value. ":Replace{...}" maps the value through an
        /// inline table. With no suffix, the raw value is used.
        /// </summary>
        private void Replace(KeyValuePair<string, string> entry, ref string text)
        {
            var regex = new Regex(Regex.Escape(entry.Key) + @"(?<mode>(:Numeric|:Alias|:Replace\{[^}]+})?)", RegexOptions.IgnoreCase);

            for (var match = regex.Match(text); match.Success; match = match.NextMatch())
            {
                string value;
                if (string.Equals(match.Groups["mode"].Value, ":Numeric", StringComparison.OrdinalIgnoreCase))
                {
                    value = new string(entry.Value.Where(char.IsDigit).ToArray());
                }
                else if (!entry.Key.StartsWith(SYSTEM_PREFIX, StringComparison.OrdinalIgnoreCase)
                         && !entry.Key.StartsWith(ETIKETTEN_PREFIX, StringComparison.OrdinalIgnoreCase)
                         && !entry.Key.StartsWith(ZAEHLER_PREFIX, StringComparison.OrdinalIgnoreCase)
                         && string.Equals(match.Groups["mode"].Value, ":Alias", StringComparison.OrdinalIgnoreCase))
                {
                    // The field name is everything after the first dot, e.g. "Ort" from
                    // "$Bauvorhaben.Ort"; the flag tells the lookup whether it is a client field.
                    var feldname = entry.Key.Substring(entry.Key.IndexOf('.') + 1);
                    var feldAliase = _db.GetAliaseByFeldname(feldname, entry.Key.StartsWith(MANDANT_PREFIX, StringComparison.OrdinalIgnoreCase))?.ToArray();

                    // If no alias matches the value exactly, the value itself is kept.
                    if (feldAliase != null && feldAliase.Any(x => string.Equals(x.Wert, entry.Value)))
                    {
                        value = feldAliase.First(x => string.Equals(x.Wert, entry.Value)).Alias;
                    }
                    else
                    {
                        value = entry.Value;
                    }
                }
                else if (match.Groups["mode"].Value.StartsWith(":Replace", StringComparison.OrdinalIgnoreCase))
                {
                    // Takes the text between "{" and the closing "}" and splits it at "##". E.g.
                    // ":Replace{m~~Herr##w~~Frau}" gives "m~~Herr" and "w~~Frau". The pattern's
                    // [^}]+ means a mapping cannot contain "}".
                    var mapping = match.Groups["mode"].Value.Substring(match.Groups["mode"].Value.IndexOf("{", StringComparison.OrdinalIgnoreCase) + 1, match.Groups["mode"].Value.Length - match.Groups["mode"].Value.IndexOf("{", StringComparison.OrdinalIgnoreCase) - 2).Split(new[] { "##" }, StringSplitOptions.None);
                    var dict = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                    foreach (var mapEntry in mapping)
                    {
                        var mapEntrySplit = mapEntry.Split(new[] { "~~" }, StringSplitOptions.None);

                        // Pieces without exactly one "~~" are ignored; later duplicates overwrite
                        // earlier ones.
                        if (mapEntrySplit.Length == 2)
                        {
                            dict[mapEntrySplit[0]] = mapEntrySplit[1];
                        }
                    }
                    // Matching ignores case, and an unmapped value passes through unchanged.
                    value = dict.ContainsKey(entry.Value) ? dict[entry.Value] : entry.Value;
                }
                else
                {
                    value = entry.Value;
                }

                // Replaces only the first occurrence in the current text; null values become empty
                // text.
                text = regex.Replace(text, value ?? string.Empty, 1);
            }
        }

        /// <summary>
        /// Replaces each year placeholder with the year plus or minus its offset, e.g.
        /// "$System.Jahr-2" becomes the current year minus 2. A value that is not an integer makes
        /// int.Parse throw.
        /// </summary>
        private static void ReplaceSystemJahr(KeyValuePair<string, string> entry, ref string text)
        {
            for (var match = YearPlaceHolderRegex.Match(text); match.Success; match = match.NextMatch())
            {
                var newValue = int.Parse(entry.Value);

                if (match.Groups["arithmetics"].Success)
                {
                    var mathop = match.Groups["operator"].Value;
                    var num = int.Parse(match.Groups["number"].Value);

                    if (mathop == "+")
                    {
                        newValue += num;
                    }
                    else
                    {
                        newValue -= num;
                    }
                }

                text = YearPlaceHolderRegex.Replace(text, newValue.ToString(), 1);
            }
        }

        /// <summary>
        /// Handles "Key:x;y;width;height[;pages]#" in millimetres. E.g.
        /// "$Bauvorhaben.Logo:10,5;20;30;15;1,3-4#" gives X 10.5, Y 20, width 30, height 15 and
        /// pages 1, 3 and 4.
        /// </summary>
        private void ReplaceImage(KeyValuePair<string, string> entry, ref string text)
        {
            var seps = new string[] { ",", "." };

            var regex =
                new Regex(
                    Regex.Escape(entry.Key) +
                    @":(?<params>[+-]?\d+([\.,]\d*)?;[+-]?\d+([\.,]\d*)?;\d+([\.,]\d*)?;\d+([\.,]\d*)?(;[^#]+)??)#",
                    RegexOptions.IgnoreCase);

            for (var match = regex.Match(text); match.Success; match = match.NextMatch())
            {
                // An image is only registered when the value names an existing file, but the
                // placeholder is removed from the text either way.
                if (!string.IsNullOrWhiteSpace(entry.Value) && System.IO.File.Exists(entry.Value))
                {
                    var parameters = match.Groups["params"].Value.Split(';');
                    // Both "," and "." are turned into the current culture's decimal separator so
                    // double.Parse accepts either in the four numbers.
                    for (var i = 0; i < 4; i++)
                    {
                        parameters[i] = seps.Aggregate(parameters[i],
                            (current, sep) =>
                                current.Replace(
                                    sep,
                                    CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator));
                    }

                    var image = new PdfImage
                    {
                        FilePath = entry.Value,
                        XMm = double.Parse(parameters[0]),
                        YMm = double.Parse(parameters[1]),
                        WidthMm = double.Parse(parameters[2]),
                        HeightMm = double.Parse(parameters[3])
                    };

                    if (parameters.Length == 5)
                    {
                        // Whitespace is stripped so "1, 3 - 4" parses like "1,3-4".
                        var pagesString = new string(parameters[4].Where(x => !char.IsWhiteSpace(x)).ToArray());
                        var pagesParams = pagesString.Split(',');

                        foreach (var pagesParam in pagesParams)
                        {
                            if (!pagesParam.Contains("-"))
                            {
                                // Entries that are not numbers are skipped silently.
                                if (int.TryParse(pagesParam, out var num))
                                {
                                    image.Pages.Add(num);
                                }
                            }
                            else
                            {
                                var rangeMatch = PageRangeRegex.Match(pagesParam);

                                if (rangeMatch.Success)
                                {
                                    var min = int.Parse(rangeMatch.Groups["min"].Value);
                                    var max = int.Parse(rangeMatch.Groups["max"].Value);

                                    // Reversed ranges such as "5-3" are ignored.
                                    if (max >= min)
                                    {
                                        image.Pages.UnionWith(Enumerable.Range(min, max - min + 1));
                                    }
                                }
                            }
                        }
                    }

                    _images.Add(image);
                }

                text = regex.Replace(text, string.Empty, 1);
            }
        }

        /// <summary>
        /// Applies one person's keywords to a label block in descending key order, for the same
        /// prefix reason as in ReplaceKeywords.
        /// </summary>
        private void ReplaceOnEtikett(IReadOnlyDictionary<string, string> keywordDict, ref string text)
        {
            foreach (var keyword in keywordDict.OrderByDescending(x => x.Key))
            {
                Replace(keyword, ref text);
            }
        }

        #endregion


        #region Static Helper Methods

        /// <summary>
        /// Merges system (without counter keys), client and, when present, form placeholders; the
        /// distinct prefixes keep keys apart, which matters because ToDictionary throws on
        /// duplicate keys.
        /// </summary>
        private static Dictionary<string, string> GetSystemMandantFormularKeywordDict(Mandant mandant, ServerFormular formular, Landkreis landkreis, Regierung regierung, Schulamt schulamt, Verwaltungsgericht verwaltungsgericht)
        {
            var keywordDict = GetSystemPlaceholderDict(false);
            var mandantDict = GetObjectPlaceholderDict(mandant, MANDANT_PREFIX);
            keywordDict = keywordDict.Concat(mandantDict).ToDictionary(x => x.Key, x => x.Value);

            if (formular != null)
            {
                var formularDict = GetObjectPlaceholderDict(formular, FORMULAR_PREFIX);
                keywordDict = keywordDict.Concat(formularDict).ToDictionary(x => x.Key, x => x.Value);
            }

            return keywordDict;
        }

        /// <summary>
        /// A null person is replaced by a parameterless instance of the type, so its keys exist
        /// with default values; an unrecognized type gets an empty prefix.
        /// </summary>
        private static Dictionary<string, string> GetPersonKeywordDict(Type personType, object person)
        {
            if (person == null)
            {
                person = Activator.CreateInstance(personType);
            }

            var kontextFieldPrefix = string.Empty;

            if (personType == typeof(Schueler))
            {
                kontextFieldPrefix = PERSON_PREFIX;
            }
            else if (personType == typeof(Lehrer))
            {
                kontextFieldPrefix = LEHRER_PREFIX;
            }
            else if (personType == typeof(ZaehlerInfo))
            {
                kontextFieldPrefix = ZAEHLER_PREFIX;
            }

            return person.GetStringPropertyDictionary(kontextFieldPrefix);
        }

        private static Dictionary<string, string> GetSystemPlaceholderDict(bool includeZaehlerPlaceholder)
        {
            var now = DateTime.Now;
            var septemberFirst = new DateTime(now.Year, 9, 1);
            // The school year starts on 1 September: in August of year Y the start is Y-1 and
            // "$System.Schuljahr" is "Y-1/Y", and from September it is "Y/Y+1".
            var startOfSchoolYear = now < septemberFirst ? now.Year - 1 : now.Year;

            var resultDict = new Dictionary<string, string>
            {
                {"$System.Jahr", now.Year.ToString()},
                {"$System.Datum", now.ToString("dd.MM.yyyy")},
                {"$System.Zeit", now.ToString("HH:mm")},
                {"$System.Schuljahrbeginn", startOfSchoolYear.ToString()},
                {"$System.Schuljahr", $"{startOfSchoolYear}/{startOfSchoolYear + 1}"}
            };

            // Counter keys are only included for GetKeywords, so the constructor's pass leaves
            // counter placeholders in the text.
            if (includeZaehlerPlaceholder)
            {
                resultDict["$System.ZaehlerSchluessel"] = String.Empty;
                resultDict["$System.ZaehlerWert"] = String.Empty;
            }

            return resultDict;
        }

        /// <summary>
        /// A null page gives an empty replacement for "$Etiketten.Seite".
        /// </summary>
        private static Dictionary<string, string> GetEtikettenPlaceholderDict(string page = null)
        {
            return new Dictionary<string, string>
            {
                {"$Etiketten.Anzahl", string.Empty},
                {"$Etiketten.Seite", page ?? string.Empty}
            };
        }

        /// <summary>
        /// Erstellt ein Dictionary mit den Schlüssel von object und deren Werte.
        /// </summary>
        /// <typeparam name="T">Das Objekt, aus dem die Schlüssel/Werte extrahiert werden.</typeparam>
        /// <param name="obj">Das Objekt.</param>
        /// <param name="prefix">Das Prefix der Schlüssel.</param>
        private static Dictionary<string, string> GetObjectPlaceholderDict<T>(T obj, string prefix) where T : new()
        {
            // A null object is replaced by a new default instance, so all keys exist even without
            // data.
            if (obj == null)
            {
                obj = new T();
            }

            return obj.GetStringPropertyDictionary(prefix);
        }

        #endregion
    }
}
