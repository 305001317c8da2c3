// Stand-in für das PDF-XChange Editor SDK (Namensraum PDFXEdit): Dokument, Seiten und AcroForm-Felder auf PDFsharp,
// dazu das FDF-Format der Feldwerte.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;
using PdfSharp.Pdf.AcroForms;
using PdfSharp.Pdf.Advanced;
using PdfSharp.Pdf.IO;

namespace PDFXEdit
{
    /// <summary>Schriften für die Darstellung der Feldwerte: DejaVu Sans aus Debians fonts-dejavu-core.</summary>
    internal class DejaVuFontResolver : IFontResolver
    {
        private const string Dir = "/usr/share/fonts/truetype/dejavu";

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo(bold ? "DejaVuSans-Bold" : "DejaVuSans");

        public byte[] GetFont(string faceName) => File.ReadAllBytes(Path.Combine(Dir, faceName + ".ttf"));

        internal static void Einrichten()
        {
            if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new DejaVuFontResolver();
        }
    }

    /// <summary>Ein Name im FDF (Wert eines Kontrollkästchens).</summary>
    internal class FdfName
    {
        public FdfName(string value) { Value = value; }
        public string Value { get; }
    }

    internal class CoreDocument : IPXC_Document, IPXC_Pages, IPXC_AcroForm
    {
        private PdfDocument _pdf;
        private readonly List<PdfAcroField> _acroFelder = new List<PdfAcroField>();

        public CoreDocument(byte[] bytes)
        {
            DejaVuFontResolver.Einrichten();
            Laden(bytes);
        }

        /// <summary>Die Felder mit Wert (ohne Unterfelder), in der Reihenfolge des Formulars.</summary>
        internal List<FormField> Felder { get; } = new List<FormField>();

        /// <summary>Ein Feldwert hat sich geändert.</summary>
        internal event Action Geaendert;

        internal void OnGeaendert() => Geaendert?.Invoke();

        /// <summary>Öffnet die Bytes; die Feld-Objekte bleiben und greifen auf die Felder des neuen Dokuments zu.</summary>
        private void Laden(byte[] bytes)
        {
            _pdf = PdfReader.Open(new MemoryStream(bytes), PdfDocumentOpenMode.Modify);
            _acroFelder.Clear();
            var namen = new List<string>();
            if (_pdf.Internals.Catalog.Elements.ContainsKey("/AcroForm"))
                Sammeln(_pdf.AcroForm.Fields, "", namen);
            for (int i = Felder.Count; i < _acroFelder.Count; i++) Felder.Add(new FormField(this, i, namen[i]));
        }

        private void Sammeln(PdfAcroField.PdfAcroFieldCollection fields, string prefix, List<string> namen)
        {
            for (int i = 0; i < fields.Count; i++)
            {
                var f = fields[i];
                var name = prefix + f.Name;
                var kids = f.Elements.GetArray("/Kids");
                bool hatUnterfelder = kids != null && kids.Elements.Any(k => Dict(k)?.Elements.ContainsKey("/T") == true);
                if (hatUnterfelder)
                {
                    Sammeln(f.Fields, name + ".", namen);
                }
                else
                {
                    _acroFelder.Add(f);
                    namen.Add(name);
                }
            }
        }

        internal PdfAcroField AcroFeld(int index) => _acroFelder[index];

        internal static PdfDictionary Dict(PdfItem item) => item is PdfReference r ? r.Value as PdfDictionary : item as PdfDictionary;

        internal void NeedAppearances() => _pdf.AcroForm.Elements.SetBoolean("/NeedAppearances", true);

        internal FormField Feld(string fullName) => Felder.FirstOrDefault(f => f.FullName == fullName);

        /// <summary>Das Dokument mit den aktuellen Feldwerten als PDF.</summary>
        internal byte[] ToPdf()
        {
            var ms = new MemoryStream();
            _pdf.Save(ms, false);
            // Ein gespeichertes PDFsharp-Dokument ist nicht mehr änderbar: mit dem gespeicherten Stand weiterarbeiten.
            var bytes = ms.ToArray();
            Laden(bytes);
            return bytes;
        }

        public IPXC_Pages Pages => this;
        public IPXC_AcroForm AcroForm => this;

        public IPXC_Page this[uint index] => new Page(_pdf.Pages[(int)index]);
        public uint Count => (uint)_pdf.PageCount;

        public uint FieldsCount => (uint)Felder.Count;
        public IPXC_FormField get_Field(uint index) => Felder[(int)index];
        public IPXC_FormField GetFieldByName(string fullName) => Feld(fullName);

        /// <summary>
        /// nFlags and nIndex are ignored and the file is loaded whole by XImage.FromFile, while in
        /// the SDK nIndex selects one image within a file that holds several.
        /// </summary>
        public IPXC_Image AddImageFromFile(string path, uint nFlags, uint nIndex) => new Image(XImage.FromFile(path));
        public IPXC_ContentCreator CreateContentCreator() => new ContentCreator();
    }

    internal class Image : IPXC_Image
    {
        public Image(XImage x) { X = x; }
        public XImage X { get; }
        public uint Width => (uint)X.PixelWidth;
        public uint Height => (uint)X.PixelHeight;
    }

    internal class Content : IPXC_Content
    {
        public PXC_Matrix Matrix;
        public Image Image;
    }

    internal class ContentCreator : IPXC_ContentCreator
    {
        private readonly Content _content = new Content { Matrix = new PXC_Matrix { a = 1, d = 1 } };
        /// <summary>
        /// ConcatCS replaces the stored matrix instead of concatenating it with the current one, so
        /// only the last call counts, whereas the SDK, like the PDF cm operator, multiplies the new
        /// matrix into the current transformation.
        /// </summary>
        public void ConcatCS(ref PXC_Matrix m) => _content.Matrix = m;
        public void PlaceImage(IPXC_Image image) => _content.Image = (Image)image;
        public IPXC_Content Detach() => _content;
    }

    internal class Page : IPXC_Page
    {
        private readonly PdfPage _page;
        public Page(PdfPage page) { _page = page; }

        public void GetDimension(out double width, out double height)
        {
            width = _page.Width.Point;
            height = _page.Height.Point;
        }

        /// <summary>Zeichnet das Bild (Einheitsquadrat, durch die Matrix skaliert und verschoben) über den Seiteninhalt.</summary>
        public void PlaceContent(IPXC_Content content, uint nFlags)
        {
            // Only an image and the matrix parts a, d, e and f are used, and nFlags is ignored.
            // The parts b and c are ignored, so a rotated or skewed placement is drawn unrotated,
            // while the SDK applies the whole matrix as PDF content does. PDF measures f upward
            // from the page bottom and XGraphics measures downward from the top, so the top edge
            // is height − f − d: on an 842-point page with f = 100 and d = 50, the image spans 692
            // to 742 from the top.
            var c = (Content)content;
            using (var gfx = XGraphics.FromPdfPage(_page, XGraphicsPdfPageOptions.Append))
                gfx.DrawImage(c.Image.X, c.Matrix.e, _page.Height.Point - c.Matrix.f - c.Matrix.d, c.Matrix.a, c.Matrix.d);
        }
    }

    internal class Widget : IPXC_Annotation
    {
        public Widget(FormField field, PdfDictionary dict)
        {
            Field = field;
            Dict = dict;
            var n = CoreDocument.Dict(CoreDocument.Dict(dict.Elements["/AP"])?.Elements["/N"]);
            OnValue = n?.Elements.Keys.Select(k => k.TrimStart('/')).FirstOrDefault(k => k != "Off") ?? "Yes";
        }
        public PdfDictionary Dict { get; }
        public string OnValue { get; }
        public IPXC_FormField Field { get; }
        public bool Checked => Dict.Elements.GetName("/AS") == "/" + OnValue;
        public void Setzen(bool an) => Dict.Elements.SetName("/AS", an ? "/" + OnValue : "/Off");
    }

    internal class FormField : IPXC_FormField
    {
        private readonly CoreDocument _doc;
        private readonly int _index;

        public FormField(CoreDocument doc, int index, string fullName)
        {
            _doc = doc;
            _index = index;
            FullName = fullName;
            var field = _field;
            Type = field is PdfTextField ? PXC_FormFieldType.FFT_Text
                : field is PdfCheckBoxField ? PXC_FormFieldType.FFT_CheckBox
                : field is PdfRadioButtonField ? PXC_FormFieldType.FFT_RadioButton
                : field is PdfPushButtonField ? PXC_FormFieldType.FFT_PushButton
                : field is PdfComboBoxField ? PXC_FormFieldType.FFT_ComboBox
                : field is PdfListBoxField ? PXC_FormFieldType.FFT_ListBox
                : field is PdfSignatureField ? PXC_FormFieldType.FFT_Signature
                : PXC_FormFieldType.FFT_Unknown;
        }

        private PdfAcroField _field => _doc.AcroFeld(_index);

        private List<Widget> _widgets
        {
            get
            {
                var kids = _field.Elements.GetArray("/Kids");
                return kids == null
                    ? new List<Widget> { new Widget(this, _field) }
                    : kids.Elements.Select(CoreDocument.Dict).Where(d => d != null).Select(d => new Widget(this, d)).ToList();
            }
        }

        public PXC_FormFieldType Type { get; }
        public string FullName { get; }
        public string PartialName => _field.Name;
        public uint WidgetsCount => (uint)_widgets.Count;
        public IPXC_Annotation get_Widget(uint index) => _widgets[(int)index];
        internal IReadOnlyList<Widget> Widgets => _widgets;
        internal bool IstKontrollkaestchen => Type == PXC_FormFieldType.FFT_CheckBox || Type == PXC_FormFieldType.FFT_RadioButton;

        public string GetValueText() => (_field as PdfTextField)?.Text ?? _field.Elements.GetString("/V");

        public uint GetMaxLen() => (uint)Math.Max(0, (_field as PdfTextField)?.MaxLength ?? 0);

        public bool IsWidgetChecked(uint index) => _widgets[(int)index].Checked;

        public void CheckWidget(uint index, bool check)
        {
            var w = _widgets[(int)index];
            if (check)
            {
                _field.Elements.SetName("/V", "/" + w.OnValue);
                foreach (var other in _widgets) other.Setzen(other.OnValue == w.OnValue);
            }
            else
            {
                w.Setzen(false);
                if (_field.Elements.GetName("/V") == "/" + w.OnValue) _field.Elements.SetName("/V", "/Off");
            }
            _doc.OnGeaendert();
        }

        internal void SetValueText(string text)
        {
            if (_field is PdfTextField tf)
            {
                try
                {
                    tf.Text = text;
                    _doc.OnGeaendert();
                    return;
                }
                catch (Exception)
                {
                    // Ohne darstellbare Schrift: nur den Wert setzen, der Betrachter erzeugt die Darstellung.
                }
            }
            _field.Elements.SetValue("/V", new PdfString(text ?? "", PdfStringEncoding.Unicode));
            _doc.NeedAppearances();
            _doc.OnGeaendert();
        }

        /// <summary>Setzt einen Wert aus dem FDF: Text oder den Namen des gewählten Kästchens.</summary>
        internal void SetValue(object value)
        {
            var text = value is FdfName n ? n.Value : value as string ?? "";
            if (IstKontrollkaestchen)
            {
                _field.Elements.SetName("/V", "/Off");
                foreach (var widget in _widgets) widget.Setzen(false);
                var w = _widgets.FindIndex(x => x.OnValue == text);
                if (w >= 0) CheckWidget((uint)w, true);
                else _doc.OnGeaendert();
            }
            else if (Type == PXC_FormFieldType.FFT_Text)
            {
                SetValueText(text);
            }
        }

        /// <summary>Der Wert für das FDF: Text, oder der Name des gewählten Kästchens (sonst Off).</summary>
        internal object FdfValue() => IstKontrollkaestchen
            ? new FdfName(_widgets.FirstOrDefault(w => w.Checked)?.OnValue ?? "Off")
            : (object)(GetValueText() ?? "");

        /// <summary>
        /// Only check boxes, radio buttons and text fields are reset here, and every other field
        /// type keeps its value, whereas the SDK's Reset returns any field to its default value.
        /// </summary>
        public void Reset()
        {
            var dv = _field.Elements["/DV"];
            if (IstKontrollkaestchen) SetValue(dv is PdfName name ? new FdfName(name.Value.TrimStart('/')) : null);
            else if (Type == PXC_FormFieldType.FFT_Text) SetValueText(dv is PdfString s ? s.Value : "");
        }
    }

    /// <summary>FDF der Feldwerte schreiben und lesen (auch verschachtelte /Kids, Literal- und Hex-Zeichenketten, UTF-16BE).</summary>
    internal static class Fdf
    {
        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);

        public static byte[] Write(IEnumerable<FormField> felder)
        {
            var sb = new StringBuilder("%FDF-1.2\n%\u00e2\u00e3\u00cf\u00d3\n1 0 obj\n<< /FDF << /Fields [\n");
            foreach (var f in felder.Where(f => f.Type == PXC_FormFieldType.FFT_Text || f.IstKontrollkaestchen).GroupBy(f => f.FullName).Select(g => g.First()))
            {
                var v = f.FdfValue();
                sb.Append("<< /T ").Append(Text(f.FullName)).Append(" /V ").Append(v is FdfName n ? "/" + Name(n.Value) : Text((string)v)).Append(" >>\n");
            }
            sb.Append("] >> >>\nendobj\ntrailer\n<< /Root 1 0 R >>\n%%EOF\n");
            return Latin1.GetBytes(sb.ToString());
        }

        private static string Text(string s)
        {
            if (s.All(c => c >= 32 && c < 127))
                return "(" + s.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)") + ")";
            return "<FEFF" + string.Concat(Encoding.BigEndianUnicode.GetBytes(s).Select(b => b.ToString("X2"))) + ">";
        }

        private static string Name(string s) => string.Concat(s.Select(c => c > 32 && c < 127 && "()<>[]{}/%#".IndexOf(c) < 0 ? c.ToString() : "#" + ((int)c).ToString("X2")));

        /// <summary>Vollständiger Feldname auf Wert (string oder FdfName).</summary>
        public static Dictionary<string, object> Read(byte[] data)
        {
            var result = new Dictionary<string, object>();
            var p = new Parser(Latin1.GetString(data));
            int ix = p.S.IndexOf("/Fields", StringComparison.Ordinal);
            if (ix < 0) return result;
            p.I = ix + "/Fields".Length;
            if (p.Next() is List<object> fields) Sammeln(fields, "", result);
            return result;
        }

        private static void Sammeln(List<object> fields, string prefix, Dictionary<string, object> result)
        {
            foreach (var d in fields.OfType<Dictionary<string, object>>())
            {
                var name = d.TryGetValue("T", out var t) ? prefix + Decode(t) : prefix.TrimEnd('.');
                if (d.TryGetValue("Kids", out var kids) && kids is List<object> k) Sammeln(k, name + ".", result);
                if (d.TryGetValue("V", out var v)) result[name] = v is byte[] ? Decode(v) : v is FdfName ? v : Decode(v);
            }
        }

        private static string Decode(object o)
        {
            if (!(o is byte[] b)) return o?.ToString() ?? "";
            if (b.Length >= 2 && b[0] == 0xFE && b[1] == 0xFF) return Encoding.BigEndianUnicode.GetString(b, 2, b.Length - 2);
            return Latin1.GetString(b);
        }

        private class Parser
        {
            public string S;
            public int I;
            public Parser(string s) { S = s; }

            private void Leer()
            {
                while (I < S.Length)
                {
                    if (char.IsWhiteSpace(S[I]) || S[I] == '\0') I++;
                    else if (S[I] == '%') while (I < S.Length && S[I] != '\n' && S[I] != '\r') I++;
                    else break;
                }
            }

            public object Next()
            {
                Leer();
                char c = S[I];
                if (c == '<' && S[I + 1] == '<')
                {
                    I += 2;
                    var d = new Dictionary<string, object>();
                    while (true)
                    {
                        Leer();
                        if (S[I] == '>' && S[I + 1] == '>') { I += 2; return d; }
                        var key = (FdfName)Next();
                        d[key.Value] = Next();
                    }
                }
                if (c == '[')
                {
                    I++;
                    var l = new List<object>();
                    while (true)
                    {
                        Leer();
                        if (S[I] == ']') { I++; return l; }
                        l.Add(Next());
                    }
                }
                if (c == '(') return Literal();
                if (c == '<')
                {
                    int end = S.IndexOf('>', I);
                    var hex = new string(S.Substring(I + 1, end - I - 1).Where(Uri.IsHexDigit).ToArray());
                    I = end + 1;
                    if (hex.Length % 2 == 1) hex += "0";
                    return Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray();
                }
                if (c == '/')
                {
                    I++;
                    var sb = new StringBuilder();
                    while (I < S.Length && !char.IsWhiteSpace(S[I]) && "()<>[]{}/%".IndexOf(S[I]) < 0)
                    {
                        if (S[I] == '#' && I + 2 < S.Length) { sb.Append((char)Convert.ToInt32(S.Substring(I + 1, 2), 16)); I += 3; }
                        else sb.Append(S[I++]);
                    }
                    return new FdfName(sb.ToString());
                }
                int start = I;
                while (I < S.Length && !char.IsWhiteSpace(S[I]) && "()<>[]{}/%".IndexOf(S[I]) < 0) I++;
                return S.Substring(start, I - start);
            }

            private byte[] Literal()
            {
                I++;
                var bytes = new List<byte>();
                int tiefe = 1;
                while (true)
                {
                    char c = S[I++];
                    if (c == '\\')
                    {
                        char e = S[I++];
                        switch (e)
                        {
                            case 'n': bytes.Add(10); break;
                            case 'r': bytes.Add(13); break;
                            case 't': bytes.Add(9); break;
                            case 'b': bytes.Add(8); break;
                            case 'f': bytes.Add(12); break;
                            case '\r': if (S[I] == '\n') I++; break;
                            case '\n': break;
                            default:
                                if (e >= '0' && e <= '7')
                                {
                                    int n = e - '0', k = 1;
                                    while (k < 3 && S[I] >= '0' && S[I] <= '7') { n = n * 8 + (S[I++] - '0'); k++; }
                                    bytes.Add((byte)n);
                                }
                                else bytes.Add((byte)e);
                                break;
                        }
                    }
                    else if (c == '(') { tiefe++; bytes.Add((byte)c); }
                    else if (c == ')') { if (--tiefe == 0) return bytes.ToArray(); bytes.Add((byte)c); }
                    else bytes.Add((byte)c);
                }
            }
        }
    }
}
