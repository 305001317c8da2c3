/*
 * Reads semicolon-separated text whose first line names properties, and creates one T per further
 * line with its string properties set from the matching columns. GetReader is an iterator, so
 * nothing is read until it is enumerated. The stream stays open afterwards, so its owner must
 * dispose it. Felder splits one line and honours double quotes.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace Client.Helper
{
    /// <summary>
    /// Eine CSV-Quelle: Kopfzeile mit den Eigenschaftsnamen, durch ";" getrennt, danach Zeilen mit ";"-getrennten, meist
    /// in Anführungszeichen gesetzten Werten.
    /// </summary>
    public class CsvSource
    {
        public CsvSource(Stream stream)
        {
            Stream = stream;
        }

        public Stream Stream { get; }
    }

    public static class CsvFile
    {
        /// <summary>
        /// Ein T je Zeile; die Zeichenketten-Eigenschaften werden nach den Namen der Kopfzeile gesetzt.
        /// </summary>
        public static IEnumerable<T> GetReader<T>(CsvSource source) where T : new()
        {
            using (var reader = new StreamReader(source.Stream, Encoding.UTF8, true, 1024, true))
            {
                var header = Felder(reader.ReadLine() ?? string.Empty);
                // A header name with no public property of that name gives null, and its column is
                // skipped for every line.
                var props = header.Select(h => typeof(T).GetProperty(h)).ToArray();
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    if (line.Length == 0) continue;
                    var werte = Felder(line);
                    var item = new T();
                    // Values beyond the header's columns are ignored, and properties with no value
                    // keep their defaults.
                    for (int i = 0; i < props.Length && i < werte.Count; i++)
                    {
                        if (props[i] != null && props[i].PropertyType == typeof(string) && props[i].CanWrite)
                            props[i].SetValue(item, werte[i]);
                    }
                    yield return item;
                }
            }
        }

        private static List<string> Felder(string line)
        {
            var result = new List<string>();
            var sb = new StringBuilder();
            bool quoted = false;
            for (int i = 0; i < line.Length; i++)
            {
                char c = line[i];
                if (quoted)
                {
                    // Inside quotes, a doubled quote is one literal quote: the line "a""b";c gives
                    // the fields a"b and c.
                    if (c == '"' && i + 1 < line.Length && line[i + 1] == '"') { sb.Append('"'); i++; }
                    else if (c == '"') quoted = false;
                    else sb.Append(c);
                }
                else if (c == '"') quoted = true;
                else if (c == ';') { result.Add(sb.ToString()); sb.Clear(); }
                else sb.Append(c);
            }
            // The last field is always added, so a line ending in a semicolon yields a trailing
            // empty field.
            result.Add(sb.ToString());
            return result;
        }
    }
}
