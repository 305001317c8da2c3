/*
 * Loads the client's stored data from the forms directory. Each file lives under
 * FormulareBau/Files with a .crypt suffix and is passed through the Decrypt extension. ReadContent
 * does the locating, Decrypt call and UTF-8 decoding, and each Get method names one JSON file and
 * deserializes it with Json.NET, returning null when the file is missing. OpenFormular returns the
 * bytes of a form PDF without decoding, and SaveProxySettings writes a network configuration as
 * XML.
 */
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml.Serialization;
using Normetor.FormularTypes;
using Newtonsoft.Json;
using GARRILIX.ExtensionLib;

namespace Client.Helper {
    internal static class FileManager {

        /// <summary>
        /// Appends .crypt to the given name, so "Feld.json" is read from Feld.json.crypt; returns
        /// null when that file does not exist.
        /// </summary>
        internal static string? ReadContent(string file) {
            var path = Path.Combine(Config.GetFormularDirectory(), @"FormulareBau", @"Files", file + ".crypt");

            if (File.Exists(path)) {
                var bytes = File.ReadAllBytes(path).Decrypt();
                return Encoding.UTF8.GetString(bytes);
            }

            return null;
        }

        /// <summary>
        /// Looks for the form's .pdf.crypt file in the same folder and returns the bytes from
        /// Decrypt as they are, or null when the file is absent.
        /// </summary>
        internal static byte[]? OpenFormular(string formularName) {
            var path = Path.Combine(Config.GetFormularDirectory(), @"FormulareBau", @"Files", formularName + ".pdf.crypt");

            if (File.Exists(path)) {
                return File.ReadAllBytes(path).Decrypt();
            }

            return null;
        }

        internal static IEnumerable<Gruppe>? GetGruppen() {
            var groupContent = ReadContent("Gruppe.json");
            if (groupContent == null) return null;

            // Json.NET also returns null for a JSON null literal, so callers get null both for a
            // missing file and for that content.
            return JsonConvert.DeserializeObject<IEnumerable<Gruppe>>(groupContent);
        }

        internal static IEnumerable<ServerFormular>? GetFormulare() {
            var formContent = ReadContent("Formular.json");
            if (formContent == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<ServerFormular>>(formContent);
        }

        internal static IEnumerable<FeldAlias>? GetFeldAliase() {
            var feldAliasContent = ReadContent("FeldAlias.json");
            if (feldAliasContent == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<FeldAlias>>(feldAliasContent);
        }

        internal static IEnumerable<Paket>? GetPakete() {
            var paketContent = ReadContent("Paket.json");
            if (paketContent == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<Paket>>(paketContent);
        }

        internal static IEnumerable<FormularPaket>? GetFormularPaket() {
            var content = ReadContent("FormularPaket.json");
            if (content == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<FormularPaket>>(content);
        }

        internal static IEnumerable<FormularHistorie>? GetFormularHistorie() {
            var content = ReadContent("FormularHistorie.json");
            if (content == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<FormularHistorie>>(content);
        }

        internal static IEnumerable<Feld>? GetFelder() {
            var content = ReadContent("Feld.json");
            if (content == null) return null;

            return JsonConvert.DeserializeObject<IEnumerable<Feld>>(content);
        }

        /// <summary>
        /// Writes the config to filepath as UTF-8 XML, overwriting any existing file. The empty
        /// prefix-to-namespace entry keeps XmlSerializer from adding its default xsi and xsd
        /// declarations to the root. Any exception while opening or serializing is caught and
        /// dropped, so the method returns normally either way.
        /// </summary>
        internal static void SaveProxySettings(Objects.NetworkConfig config, string filepath) {
            try {
                using (var file = new StreamWriter(filepath, false, Encoding.UTF8)) {
                    var serializer = new XmlSerializer(typeof(Objects.NetworkConfig));
                    var ns = new XmlSerializerNamespaces();
                    ns.Add(string.Empty, string.Empty);
                    serializer.Serialize(file, config, ns);
                }
            } catch { }
        }
    }
}
