// Stand-in für das PDF-XChange Editor SDK (Namensraum AxPDFXEdit): das Steuerelement. Es zeigt die Felder des offenen
// Formulars als einfache, rollbare Liste (Name und bearbeitbarer Wert, Kontrollkästchen für Kästchen und Optionsfelder);
// Seiten werden nicht gerendert. Jedes Textfeld ist ein Texteditor des SDK: es löst, soweit das Programm sie mit
// EnableEventListening2 eingeschaltet hat und solange sein Dokument offen ist, "e.document.textEditor.started" (Fokus),
// ".selChanged" (Text geändert) und ".stopped" (Ende des Schreibens oder Stop) aus und gibt seine Tasten als UI_CODE_KEY an
// die mit PushImpl angemeldete Implementierung weiter; setzt sie Handled, erreicht die Taste das Feld nicht. Eine Liste,
// die das Programm über die Ansicht legt (Autofill-Vorschläge), zeigt alle ihre Zeilen; geht der Fokus an sie oder gibt
// das Fenster ihn kurz ab (Fenstermanager), bleibt das Feld der aktive Texteditor (ActiveTextEditor), bis der Fokus an
// ein anderes Feld oder Kästchen der Ansicht geht oder das Dokument geschlossen wird.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using PDFXEdit;

namespace AxPDFXEdit
{
    public class _IPXV_ControlEvents_OnEventEvent
    {
        public _IPXV_ControlEvents_OnEventEvent(int nEventID, IEvent pEvent, object pFrom)
        {
            this.nEventID = nEventID;
            this.pEvent = pEvent;
            this.pFrom = pFrom;
        }
        public int nEventID;
        public IEvent pEvent;
        public object pFrom;
    }

    public delegate void _IPXV_ControlEvents_OnEventEventHandler(object sender, _IPXV_ControlEvents_OnEventEvent e);

    public class AxPXV_Control : UserControl, ISupportInitialize
    {
        private readonly Panel _liste = new Panel { Dock = DockStyle.Fill, AutoScroll = true, BackColor = SystemColors.Window };
        private readonly List<Action> _anzeigen = new List<Action>();
        private readonly HashSet<int> _events = new HashSet<int>();
        private readonly Dictionary<TextBox, IUIX_ObjImpl> _impls = new Dictionary<TextBox, IUIX_ObjImpl>();
        private TextBox _bearbeitet;
        private ViewDocument _doc;
        private bool _anzeige;

        public AxPXV_Control()
        {
            Controls.Add(_liste);
        }

        public event _IPXV_ControlEvents_OnEventEventHandler OnEvent;

        public AxHost.State OcxState { get; set; }
        public IPXV_Inst Inst { get; } = new PXV_InstClass();
        public IPXV_Document Doc => _doc;
        public PXC_PagesLayout PagesLayoutMode { get; set; }
        public uint PagesCount => _doc?.Core.Count ?? 0;

        /// <summary>Schaltet ein Event ein oder aus; der Stand-in löst nur die des Texteditors aus (kein Kontextmenü).</summary>
        public void EnableEventListening2(int nEventID, bool bEnable)
        {
            if (bEnable) _events.Add(nEventID);
            else _events.Remove(nEventID);
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            // Was das Programm hinzufügt, liegt wie beim SDK über der Ansicht.
            if (e.Control != _liste) e.Control.BringToFront();
            // Monos ListBox.PreferredHeight zählt weder Rand noch Zeilenhöhe, mit IntegralHeight bliebe vom Vorschlag nur der Rand.
            if (e.Control is ListBox liste)
            {
                liste.IntegralHeight = false;
                liste.SizeChanged += (s, a) => liste.Height = liste.ItemHeight * liste.Items.Count + liste.Height - liste.ClientSize.Height;
            }
        }

        public void GoToFirstPage() => _liste.AutoScrollPosition = Point.Empty;

        public void OpenDocFrom(object pSrc, ICab pOpenParams = null)
        {
            var stream = Operation.StreamOf(pSrc);
            if (stream.CanSeek) stream.Position = 0;
            var ms = new MemoryStream();
            stream.CopyTo(ms);
            var core = new CoreDocument(ms.ToArray());
            // Wie beim SDK zeigt die Ansicht jede Änderung eines Feldwerts.
            core.Geaendert += () =>
            {
                if (!_anzeige) WerteAnzeigen();
            };
            _doc = new ViewDocument(this, core);
            FelderAnzeigen();
        }

        private void FelderAnzeigen()
        {
            _liste.SuspendLayout();
            _liste.Controls.Clear();
            _anzeigen.Clear();
            int y = 8;
            foreach (var feld in _doc.Core.Felder.GroupBy(f => f.FullName).Select(g => g.First()))
            {
                if (feld.Type == PXC_FormFieldType.FFT_Text)
                {
                    _liste.Controls.Add(new Label { Text = feld.FullName, Location = new Point(8, y + 3), Size = new Size(200, 20), AutoEllipsis = true });
                    var box = new TextBox { Name = feld.FullName, Location = new Point(212, y), Width = 420, Tag = feld };
                    box.TextChanged += (s, e) =>
                    {
                        if (_anzeige || box.Parent != _liste) return;
                        Uebernehmen(box);
                        Ausloesen("e.document.textEditor.selChanged");
                    };
                    box.GotFocus += (s, e) =>
                    {
                        // Ein Feld eines geschlossenen Dokuments ist kein Texteditor mehr; das aktive Feld bleibt es.
                        if (box.Parent != _liste || _bearbeitet == box) return;
                        Beenden(_bearbeitet);
                        _bearbeitet = box;
                        Ausloesen("e.document.textEditor.started");
                    };
                    // Geht der Fokus an ein Steuerelement, das das Programm über die Ansicht gelegt hat (Vorschlagsliste), oder bleibt das
                    // Feld aktiv (Fenstermanager), schreibt man weiter im Feld; an ein anderes Feld oder Kästchen endet das Schreiben.
                    box.Leave += (s, e) =>
                    {
                        if (ActiveControl != box && ActiveControl?.Parent != this) Beenden(box);
                    };
                    box.KeyDown += (s, e) =>
                    {
                        if (!_impls.TryGetValue(box, out var impl)) return;
                        var ereignis = new Ereignis { Code = (int)UI_EVENT_CODES.UI_CODE_KEY, Param1 = (int)e.KeyCode };
                        impl.OnEvent(new TextEditor(this, box), ereignis);
                        if (ereignis.Handled) e.Handled = e.SuppressKeyPress = true;
                    };
                    _anzeigen.Add(() =>
                    {
                        var wert = feld.GetValueText() ?? "";
                        if (box.Text != wert) box.Text = wert;
                    });
                    _liste.Controls.Add(box);
                    y += 28;
                }
                else if (feld.IstKontrollkaestchen)
                {
                    _liste.Controls.Add(new Label { Text = feld.FullName, Location = new Point(8, y + 3), Size = new Size(200, 20), AutoEllipsis = true });
                    int x = 212;
                    for (uint i = 0; i < feld.WidgetsCount; i++)
                    {
                        var wi = i;
                        var check = new CheckBox { Name = feld.FullName + "#" + wi, Text = feld.Widgets[(int)wi].OnValue, Location = new Point(x, y), AutoSize = true };
                        check.CheckedChanged += (s, e) =>
                        {
                            if (_anzeige) return;
                            feld.CheckWidget(wi, check.Checked);
                            WerteAnzeigen();
                        };
                        _anzeigen.Add(() => check.Checked = feld.IsWidgetChecked(wi));
                        _liste.Controls.Add(check);
                        x += 110;
                    }
                    y += 28;
                }
            }
            _liste.ResumeLayout();
            WerteAnzeigen();
        }

        private static void Uebernehmen(TextBox box)
        {
            var feld = (FormField)box.Tag;
            if (box.Text != (feld.GetValueText() ?? "")) feld.SetValueText(box.Text);
        }

        /// <summary>Löst das Event aus, wenn das Programm es eingeschaltet hat.</summary>
        private void Ausloesen(string name)
        {
            var id = Inst.Str2ID(name, true);
            if (_events.Contains(id)) OnEvent?.Invoke(this, new _IPXV_ControlEvents_OnEventEvent(id, new Ereignis(), this));
        }

        /// <summary>Beendet das Schreiben im Feld einmal: "stopped" folgt dem "started" desselben Felds.</summary>
        private void Beenden(TextBox box)
        {
            if (box == null || _bearbeitet != box) return;
            _bearbeitet = null;
            Ausloesen("e.document.textEditor.stopped");
        }

        /// <summary>Zeigt die Werte des Modells in den Eingabefeldern.</summary>
        internal void WerteAnzeigen()
        {
            _anzeige = true;
            try
            {
                foreach (var a in _anzeigen) a();
            }
            finally
            {
                _anzeige = false;
            }
        }

        /// <summary>Das Textfeld, in dem gerade geschrieben wird, als Texteditor; sonst null.</summary>
        internal IPXV_TextEditor AktiverEditor() => _bearbeitet == null ? null : new TextEditor(this, _bearbeitet);

        internal void Schliessen()
        {
            Beenden(_bearbeitet);
            _impls.Clear();
            _doc = null;
            _liste.Controls.Clear();
            _anzeigen.Clear();
        }

        public void BeginInit() { }
        public void EndInit() { }

        private class ViewDocument : IPXV_Document, IPXV_DocInfoBar
        {
            private readonly AxPXV_Control _control;
            public ViewDocument(AxPXV_Control control, CoreDocument core)
            {
                _control = control;
                Core = core;
            }
            public CoreDocument Core { get; }
            public IPXC_Document CoreDoc => Core;
            public IPXV_TextEditor ActiveTextEditor => _control.AktiverEditor();
            public IPXV_DocInfoBar InfoBar => this;
            public bool Hidden { get; set; }
            public void InvalidatePage(uint nPage, uint nFlags, object pInfo) => _control.WerteAnzeigen();
            public void Close(uint nFlags) => _control.Schliessen();
        }

        /// <summary>Ein Event des Steuerelements oder eine Taste für die angemeldete Implementierung.</summary>
        private class Ereignis : IEvent, IUIX_Event
        {
            public int Code { get; set; }
            public int Param1 { get; set; }
            public bool Handled { get; set; }
            public int Result { get; set; }
        }

        /// <summary>Das Textfeld eines Formularfelds; Stop übernimmt den geschriebenen Text in das Feld und beendet das Schreiben.</summary>
        private class TextEditor : IPXV_TextEditor, IUIX_Edit, IUIX_Obj
        {
            private readonly AxPXV_Control _control;
            private readonly TextBox _box;
            public TextEditor(AxPXV_Control control, TextBox box)
            {
                _control = control;
                _box = box;
            }
            public IUIX_Edit EditCtl => this;
            public IPXC_Annotation Annot => ((FormField)_box.Tag).Widgets.First();
            public void Stop(bool bCancel)
            {
                if (!bCancel) Uebernehmen(_box);
                _control.Beenden(_box);
            }
            public string Text { get => _box.Text; set => _box.Text = value; }
            public bool Multiline => _box.Multiline;
            public IUIX_Obj Obj => this;
            public void PushImpl(IUIX_ObjImpl impl, bool b) => _control._impls[_box] = impl;
            public void PopImpl(IUIX_ObjImpl impl)
            {
                if (_control._impls.TryGetValue(_box, out var da) && da == impl) _control._impls.Remove(_box);
            }
            public tagRECT Rect => new tagRECT { left = _box.Left, top = _box.Top, right = _box.Right, bottom = _box.Bottom };
            public void SetInputFocus(bool bIgnoreVisibility) => _box.Focus();
        }
    }
}
