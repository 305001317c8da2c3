// Stand-in für das PDF-XChange Editor SDK (Namensraum PDFXEdit): Instanz, Namens-IDs, Parameter-Kabinette und die Operationen,
// die das Programm über Str2ID/CreateOp ausführt (Feld ändern, FDF ausgeben und einlesen, drucken).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using ComTypes = System.Runtime.InteropServices.ComTypes;

namespace PDFXEdit
{
    public class PXV_InstClass : IPXV_Inst
    {
        private static readonly Dictionary<string, int> Ids = new Dictionary<string, int>();

        /// <summary>
        /// Empty body: the stub ignores the licence key and every other argument and sets nothing
        /// up, whereas the SDK's Init initializes the editor instance.
        /// </summary>
        public void Init(object pCtx, string pLicKey, object pUserSettingsSrc, object pHistorySrc, object pHistoryThumbsSrc, int nFlags, object pReserved) { }

        /// <summary>Jeder Name bekommt seine eigene, feste ID.</summary>
        public int Str2ID(string name, bool bAddIfNotExist)
        {
            lock (Ids)
            {
                if (!Ids.TryGetValue(name, out int id)) Ids[name] = id = Ids.Count + 1;
                return id;
            }
        }

        internal static string Name(int id)
        {
            lock (Ids) return Ids.FirstOrDefault(p => p.Value == id).Key;
        }

        public IOperation CreateOp(int nID) => new Operation(Name(nID));

        public object GetExtension(string name) => name == "AUX" ? new AuxInst() : null;

        /// <summary>
        /// Empty body, unlike the SDK, whose Shutdown releases the editor instance.
        /// </summary>
        public void Shutdown(uint nFlags) { }
    }

    public class Cab : ICab
    {
        public ICabNode Root { get; } = new CabNode();
    }

    /// <summary>Knoten eines Kabinetts: benannte Kinder (beim ersten Zugriff angelegt), Listenelemente und ein Wert.</summary>
    public class CabNode : ICabNode
    {
        internal readonly Dictionary<string, CabNode> Children = new Dictionary<string, CabNode>();
        internal readonly List<CabNode> Items = new List<CabNode>();

        public ICabNode this[string name]
        {
            get
            {
                if (!Children.TryGetValue(name, out var node)) Children[name] = node = new CabNode();
                return node;
            }
        }

        public ICabNode Add(CabDataTypeID type)
        {
            var node = new CabNode();
            Items.Add(node);
            return node;
        }

        public object v { get; set; }

        public void Copy(ICabNode src)
        {
            var s = (CabNode)src;
            v = s.v;
            Children.Clear();
            Items.Clear();
            foreach (var c in s.Children)
            {
                var n = new CabNode();
                n.Copy(c.Value);
                Children[c.Key] = n;
            }
            foreach (var i in s.Items)
            {
                var n = new CabNode();
                n.Copy(i);
                Items.Add(n);
            }
        }

        internal object Wert(string name) => Children.TryGetValue(name, out var n) ? n.v : null;
        internal IEnumerable<object> Werte() => (v != null ? new[] { v } : new object[0]).Concat(Items.Select(i => i.v));
    }

    internal class AuxInst : IAUX_Inst
    {
        public IMathHelper MathHelper { get; } = new MathHelper();
        public ICab CreateEmptyCab() => new Cab();
    }

    internal class MathHelper : IMathHelper
    {
        public PXC_Matrix Matrix_RectToRect(ref PXC_Rect from, ref PXC_Rect to)
        {
            double a = (to.right - to.left) / (from.right - from.left);
            double d = (to.top - to.bottom) / (from.top - from.bottom);
            return new PXC_Matrix { a = a, d = d, e = to.left - from.left * a, f = to.bottom - from.bottom * d };
        }

        public PXC_Matrix Matrix_Translate(ref PXC_Matrix m, double x, double y)
        {
            var r = m;
            r.e += x;
            r.f += y;
            return r;
        }
    }

    /// <summary>Eine Operation nach ihrem Namen; Params.Root enthält Input und Options wie beim SDK.</summary>
    internal class Operation : IOperation
    {
        /// <summary>Umgebungsvariable mit dem Ordner, in den "Drucken" die ausgefüllten Formulare als PDF schreibt.</summary>
        public const string PrintDirVariable = "FORMULARE_DRUCKORDNER";

        private readonly string _name;
        public Operation(string name) { _name = name; }

        public ICab Params { get; } = new Cab();

        private CabNode Input => (CabNode)Params.Root["Input"];
        private CabNode Options => (CabNode)Params.Root["Options"];

        /// <summary>
        /// Instead of the SDK's print setup dialog with its printer choice, this shows a fixed
        /// two-button form. On confirmation it stores the output folder as the "Printer" option.
        /// Cancelling throws a COMException.
        /// </summary>
        public void ShowSetupUI(uint hWndParent, uint nFlags)
        {
            using (var dlg = new Form { Text = "Drucken", FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterParent, ClientSize = new System.Drawing.Size(360, 110), MinimizeBox = false, MaximizeBox = false, ShowInTaskbar = false })
            {
                dlg.Controls.Add(new Label { Text = "Das Formular wird als PDF in den Ordner\n" + PrintDir() + "\ngeschrieben.", Location = new System.Drawing.Point(12, 12), Size = new System.Drawing.Size(336, 50) });
                var ok = new Button { Text = "Drucken", Name = "Ok", DialogResult = DialogResult.OK, Location = new System.Drawing.Point(180, 72) };
                var cancel = new Button { Text = "Abbrechen", Name = "Cancel", DialogResult = DialogResult.Cancel, Location = new System.Drawing.Point(268, 72) };
                dlg.Controls.Add(ok);
                dlg.Controls.Add(cancel);
                dlg.AcceptButton = ok;
                dlg.CancelButton = cancel;
                var owner = Control.FromHandle(new IntPtr(hWndParent));
                if (dlg.ShowDialog(owner) != DialogResult.OK) throw new COMException("Abgebrochen", unchecked((int)0x800704C7));
                ((CabNode)Options["Printer"]).v = PrintDir();
            }
        }

        private static string PrintDir() => Environment.GetEnvironmentVariable(PrintDirVariable) ?? Path.Combine(Path.GetTempPath(), "FormulareDruck");

        public void Do(uint nFlags = 0)
        {
            switch (_name)
            {
                case "op.fields.modify":
                    var mask = Convert.ToInt32(Options.Wert("Mask") ?? 0);
                    if ((mask & 256) != 0)
                        foreach (var field in Input.Werte().OfType<FormField>())
                            field.SetValueText(((CabNode)Options["Value"]).Wert("Value")?.ToString() ?? "");
                    break;
                case "op.document.exportCommentsAndFields":
                    var doc = Input.Werte().OfType<IPXV_Document>().First();
                    var bytes = Fdf.Write(((CoreDocument)doc.CoreDoc).Felder);
                    StreamOf(Options.Wert("DestFile")).Write(bytes, 0, bytes.Length);
                    break;
                case "op.document.importCommentsAndFields":
                    var target = Input.Werte().OfType<IPXV_Document>().First();
                    var src = StreamOf(Options.Wert("SrcFile"));
                    var ms = new MemoryStream();
                    src.CopyTo(ms);
                    foreach (var p in Fdf.Read(ms.ToArray()))
                        ((CoreDocument)target.CoreDoc).Feld(p.Key)?.SetValue(p.Value);
                    target.InvalidatePage(0, 0, null);
                    break;
                // Nothing goes to a printer, unlike the SDK's print operation. The stub writes the
                // whole document as a PDF file into the print folder, named by a millisecond
                // timestamp plus six random hex characters, and wraps any failure in a
                // COMException.
                case "op.document.printPages":
                    try
                    {
                        var printDoc = Input.Werte().OfType<IPXV_Document>().First();
                        var dir = PrintDir();
                        Directory.CreateDirectory(dir);
                        File.WriteAllBytes(Path.Combine(dir, DateTime.Now.ToString("yyyyMMdd_HHmmss_fff") + "_" + Guid.NewGuid().ToString("N").Substring(0, 6) + ".pdf"), ((CoreDocument)printDoc.CoreDoc).ToPdf());
                    }
                    catch (Exception ex)
                    {
                        throw new COMException("Drucken fehlgeschlagen: " + ex.Message, unchecked((int)0x80004005));
                    }
                    break;
                // The SDK offers many more operations. Here any name other than the four cases
                // above throws NotSupportedException, raised from Do rather than from CreateOp.
                default:
                    throw new NotSupportedException("Operation " + _name + " wird vom Stand-in nicht unterstützt");
            }
        }

        /// <summary>Der Datenstrom hinter einem Stream, einem COM-IStream oder einem Objekt mit Stream-Eigenschaft.</summary>
        internal static Stream StreamOf(object o)
        {
            switch (o)
            {
                case Stream s: return s;
                case ComTypes.IStream com: return new ComStream(com);
                default:
                    return (Stream)o?.GetType().GetProperties().FirstOrDefault(p => typeof(Stream).IsAssignableFrom(p.PropertyType))?.GetValue(o)
                        ?? throw new ArgumentException("Kein Datenstrom: " + o);
            }
        }

        /// <summary>Liest und schreibt einen COM-IStream.</summary>
        private class ComStream : Stream
        {
            private readonly ComTypes.IStream _s;
            public ComStream(ComTypes.IStream s) { _s = s; }
            public override bool CanRead => true;
            public override bool CanSeek => true;
            public override bool CanWrite => true;
            public override long Length { get { _s.Stat(out var st, 1); return st.cbSize; } }
            public override long Position { get => Seek(0, SeekOrigin.Current); set => Seek(value, SeekOrigin.Begin); }
            public override void Flush() { }
            public override void SetLength(long value) => _s.SetSize(value);

            public override int Read(byte[] buffer, int offset, int count)
            {
                var tmp = new byte[count];
                var p = Marshal.AllocHGlobal(4);
                try
                {
                    _s.Read(tmp, count, p);
                    int n = Marshal.ReadInt32(p);
                    Array.Copy(tmp, 0, buffer, offset, n);
                    return n;
                }
                finally { Marshal.FreeHGlobal(p); }
            }

            public override void Write(byte[] buffer, int offset, int count)
            {
                var tmp = new byte[count];
                Array.Copy(buffer, offset, tmp, 0, count);
                _s.Write(tmp, count, IntPtr.Zero);
            }

            public override long Seek(long offset, SeekOrigin origin)
            {
                var p = Marshal.AllocHGlobal(8);
                try
                {
                    _s.Seek(offset, (int)origin, p);
                    return Marshal.ReadInt64(p);
                }
                finally { Marshal.FreeHGlobal(p); }
            }
        }
    }
}
