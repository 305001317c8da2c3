// Stand-in für Infragistics WinForms (Namensraum Infragistics.Win.Misc): Beschriftung, Schaltfläche, Panels und Gruppen auf System.Windows.Forms.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.Misc
{
    /// <summary>Beschriftung mit Darstellung (Vordergrundfarbe, Fettschrift).</summary>
    public class ControlBase : Label
    {
        private Appearance _appearance;
        public Appearance Appearance
        {
            get => _appearance ?? (_appearance = new Appearance());
            set { _appearance = value; Invalidate(); }
        }

        /// <summary>
        /// Only the fore color, bold text and a middle vertical alignment are taken from the
        /// appearance, and only while painting; Infragistics applies the other appearance settings
        /// as well.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            if (_appearance != null)
            {
                if (!_appearance.ForeColor.IsEmpty && ForeColor != _appearance.ForeColor) ForeColor = _appearance.ForeColor;
                if (_appearance.FontData.Bold != DefaultableBoolean.Default && Font.Bold != (_appearance.FontData.Bold == DefaultableBoolean.True))
                    Font = _appearance.FontData.Apply(Font);
                if (_appearance.TextVAlignAsString == "Middle" && TextAlign == ContentAlignment.TopLeft) TextAlign = ContentAlignment.MiddleLeft;
            }
            base.OnPaint(e);
        }
    }

    public class UltraLabel : ControlBase
    {
        public UIElementBorderStyle BorderStyleOuter { get; set; }
    }

    public class UltraButtonBase : Button { }

    public class UltraButton : UltraButtonBase
    {
        public DefaultableBoolean UseHotTracking { get; set; }
    }

    /// <summary>Panel, dessen Inhalt in ClientArea liegt.</summary>
    public class UltraPanel : Panel
    {
        public UltraPanel()
        {
            ClientArea = new Panel { Dock = DockStyle.Fill };
            Controls.Add(ClientArea);
        }
        public Panel ClientArea { get; }
        /// <summary>
        /// The border style is stored but never drawn, unlike Infragistics, where it sets the
        /// panel's border.
        /// </summary>
        public new UIElementBorderStyle BorderStyle { get; set; }
    }

    public class UltraGroupBox : GroupBox, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraExpandableGroupBoxPanel : Panel { }

    /// <summary>Gruppe mit anklickbarer Kopfzeile; aufgeklappt hat sie die Höhe von ExpandedSize und zeigt ihr Panel.</summary>
    public class UltraExpandableGroupBox : Panel, ISupportInitialize
    {
        private readonly Button _header;
        private bool _expanded = true;
        private Size _expandedSize;
        private Appearance _appearance;

        public UltraExpandableGroupBox()
        {
            _header = new Button { Dock = DockStyle.Top, Height = 21, TextAlign = ContentAlignment.MiddleLeft, FlatStyle = FlatStyle.Flat };
            _header.Click += (s, e) => Expanded = !Expanded;
            Controls.Add(_header);
        }

        public event EventHandler ExpandedStateChanged;

        /// <summary>
        /// The appearance is only stored and does not change the header, unlike Infragistics, where
        /// it styles the group box.
        /// </summary>
        public Appearance Appearance
        {
            get => _appearance ?? (_appearance = new Appearance());
            set => _appearance = value;
        }

        public override string Text
        {
            get => base.Text;
            set { base.Text = value; _header.Text = value; }
        }

        public Size ExpandedSize
        {
            get => _expandedSize;
            set { _expandedSize = value; if (_expanded) Height = value.Height; }
        }

        public bool Expanded
        {
            get => _expanded;
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                foreach (Control c in Controls)
                    if (c is UltraExpandableGroupBoxPanel) c.Visible = value;
                Height = value ? _expandedSize.Height : _header.Height;
                ExpandedStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is UltraExpandableGroupBoxPanel p)
            {
                p.Dock = DockStyle.Fill;
                p.Visible = _expanded;
                p.BringToFront();
            }
        }

        public void BeginInit() { }

        public void EndInit()
        {
            foreach (Control c in Controls)
                if (c is UltraExpandableGroupBoxPanel)
                {
                    c.Dock = DockStyle.Fill;
                    c.Visible = _expanded;
                }
        }
    }
}
