// Stand-in für Infragistics WinForms (Namensräume Infragistics.Win.UltraWinEditors, .UltraWinMaskedEdit, .UltraWinProgressBar): Eingabe-Steuerelemente mit Value auf System.Windows.Forms.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(string key) { Key = key; }
        public string Key { get; set; }
        public string Text { get; set; }
    }

    public class EditorButtonEventArgs : EventArgs
    {
        public EditorButtonEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }

    public delegate void EditorButtonEventHandler(object sender, EditorButtonEventArgs e);

    public class EditorButtonsCollection : List<EditorButton>
    {
        internal event Action<EditorButton> Added;

        public new void Add(EditorButton button)
        {
            base.Add(button);
            Added?.Invoke(button);
        }
    }

    /// <summary>Textfeld, dessen Value der Text ist; Schaltflächen rechts lösen EditorButtonClick aus.</summary>
    public class UltraTextEditor : TextBox, ISupportInitialize
    {
        public UltraTextEditor()
        {
            ButtonsRight.Added += b =>
            {
                var btn = new Button { Text = b.Text ?? "...", Dock = DockStyle.Right, Width = 24, Cursor = Cursors.Default };
                btn.Click += (s, e) => EditorButtonClick?.Invoke(this, new EditorButtonEventArgs(b));
                Controls.Add(btn);
            };
        }

        public event EventHandler ValueChanged;
        public event EditorButtonEventHandler EditorButtonClick;

        public EditorButtonsCollection ButtonsRight { get; } = new EditorButtonsCollection();

        [Bindable(true)]
        public object Value
        {
            get => Text;
            set => Text = value == null || value is DBNull ? "" : value.ToString();
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        public bool UseMnemonics
        {
            get => UseMnemonic;
            set => UseMnemonic = value;
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Auswahlliste; Value ist der DataValue des gewählten Eintrags.</summary>
    public class UltraComboEditor : ComboBox, ISupportInitialize
    {
        public UltraComboEditor()
        {
            Items.Changed += (s, e) =>
            {
                base.Items.Clear();
                base.Items.AddRange(Items.ToArray());
            };
        }

        public event EventHandler ValueChanged;

        public new ValueListItemsCollection Items { get; } = new ValueListItemsCollection();

        public new Infragistics.Win.DropDownStyle DropDownStyle
        {
            get => base.DropDownStyle == ComboBoxStyle.DropDownList ? Infragistics.Win.DropDownStyle.DropDownList : Infragistics.Win.DropDownStyle.DropDown;
            set => base.DropDownStyle = value == Infragistics.Win.DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }

        [Bindable(true)]
        public object Value
        {
            get => (SelectedItem as ValueListItem)?.DataValue;
            set => SelectedIndex = Items.FindIndex(i => Equals(i.DataValue, value));
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Datumsfeld; Value ist ein DateTime oder null (leer).</summary>
    public class UltraDateTimeEditor : Control, ISupportInitialize
    {
        private readonly DateTimePicker _picker = new DateTimePicker { Dock = DockStyle.Fill, ShowCheckBox = true, Format = DateTimePickerFormat.Short, Checked = false };

        public UltraDateTimeEditor()
        {
            Controls.Add(_picker);
            Height = _picker.Height;
            _picker.ValueChanged += (s, e) => ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public event EventHandler ValueChanged;

        /// <summary>
        /// NullText is only stored here, and an empty value shows the unchecked picker with a date,
        /// whereas the real editor shows NullText while Value is null.
        /// </summary>
        public string NullText { get; set; }

        public DateTime DateTime => _picker.Value;

        [Bindable(true)]
        public object Value
        {
            get => _picker.Checked ? (object)_picker.Value : null;
            set
            {
                if (value is DateTime d)
                {
                    _picker.Value = d;
                    _picker.Checked = true;
                }
                else
                {
                    _picker.Checked = false;
                }
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Zahlenfeld; Value ist ein Int32, leer null.</summary>
    public class UltraNumericEditor : TextBox, ISupportInitialize
    {
        public UltraNumericEditor()
        {
            // Ein leeres Feld ist null, auch für die Datenquelle (Mono setzt sonst DBNull in Nullable-Eigenschaften).
            DataBindings.CollectionChanged += (s, e) =>
            {
                if (e.Element is Binding b) b.DataSourceNullValue = null;
            };
        }

        public event EventHandler ValueChanged;

        /// <summary>
        /// MaskInput, Nullable and NullText are only stored here, while the real editor uses them
        /// to format input and to show empty values. Instead, Value parses the trimmed text and
        /// clamps it into MinValue and MaxValue, so with MinValue 1 the text 0 reads as 1.
        /// </summary>
        public object MinValue { get; set; }
        public object MaxValue { get; set; }
        public string MaskInput { get; set; }
        public bool Nullable { get; set; }
        public string NullText { get; set; }

        [Bindable(true)]
        public object Value
        {
            get
            {
                if (!int.TryParse(Text.Trim(), out int v)) return null;
                if (MinValue != null) v = Math.Max(v, Convert.ToInt32(MinValue));
                if (MaxValue != null) v = Math.Min(v, Convert.ToInt32(MaxValue));
                return v;
            }
            set => Text = value == null || value is DBNull ? "" : Convert.ToInt32(value).ToString();
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar) && e.KeyChar != '-') e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Optionsgruppe: ein Optionsfeld je Eintrag; Value ist der DataValue des gewählten, sonst null.</summary>
    public class UltraOptionSet : Control, ISupportInitialize
    {
        private readonly List<RadioButton> _buttons = new List<RadioButton>();

        public UltraOptionSet()
        {
            Items.Changed += (s, e) => ErzeugeOptionen();
        }

        public event EventHandler ValueChanged;

        public ValueListItemsCollection Items { get; } = new ValueListItemsCollection();
        /// <summary>
        /// BorderStyle, TextIndentation and UseFlatMode are only stored here, whereas the real
        /// option set draws with them.
        /// </summary>
        public UIElementBorderStyle BorderStyle { get; set; }
        public Point ItemOrigin { get; set; }
        public int ItemSpacingVertical { get; set; }
        public int TextIndentation { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public bool UseMnemonics { get; set; } = true;

        [Bindable(true)]
        public object Value
        {
            get
            {
                int i = _buttons.FindIndex(b => b.Checked);
                return i < 0 ? null : Items[i].DataValue;
            }
            set
            {
                for (int i = 0; i < _buttons.Count; i++)
                    _buttons[i].Checked = Equals(Items[i].DataValue, value);
            }
        }

        private void ErzeugeOptionen()
        {
            foreach (var b in _buttons) Controls.Remove(b);
            _buttons.Clear();
            foreach (var item in Items)
            {
                var rb = new RadioButton { Text = item.DisplayText, UseMnemonic = UseMnemonics };
                rb.CheckedChanged += (s, e) => { if (((RadioButton)s).Checked) ValueChanged?.Invoke(this, EventArgs.Empty); };
                _buttons.Add(rb);
                Controls.Add(rb);
            }
            PerformLayout();
        }

        /// <summary>Wie die echte Optionsgruppe passen alle Einträge in die Größe des Steuerelements: jede Zeile so hoch
        /// wie Schrift und Abstand, höchstens ein gleicher Teil der Höhe. Monos RadioButton zeigt seinen Text erst ab
        /// einem Pixel über der Schrifthöhe.</summary>
        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            if (_buttons.Count == 0) return;
            int zeile = Math.Min(Font.Height + 1 + ItemSpacingVertical, (ClientSize.Height - ItemOrigin.Y) / _buttons.Count);
            for (int i = 0; i < _buttons.Count; i++)
                _buttons[i].SetBounds(ItemOrigin.X, ItemOrigin.Y + i * zeile, ClientSize.Width - ItemOrigin.X, zeile);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }

    public class UltraPictureBox : PictureBox
    {
        public Color BorderShadowColor { get; set; }
    }
}

namespace Infragistics.Win.UltraWinMaskedEdit
{
    public enum EditAsType { Default, String }

    /// <summary>Eingabe mit Maske; Text enthält die Literale, aber keine Platzhalter.</summary>
    public class UltraMaskedEdit : MaskedTextBox
    {
        public UltraMaskedEdit()
        {
            TextMaskFormat = MaskFormat.IncludeLiterals;
        }
        public EditAsType EditAs { get; set; }
        public int NonAutoSizeHeight { get; set; }
        public string InputMask
        {
            get => Mask;
            set => Mask = value;
        }
    }
}

namespace Infragistics.Win.UltraWinProgressBar
{
    /// <summary>Fortschrittsbalken, der Value als Füllung und Text in der Mitte zeigt.</summary>
    public class UltraProgressBar : Control
    {
        private int _value;

        public UltraProgressBar()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
        }

        /// <summary>
        /// The range is fixed at 0 to 100 and values outside it are clamped, whereas the real bar
        /// has its own Minimum and Maximum.
        /// </summary>
        public int Value
        {
            get => _value;
            set { _value = Math.Max(0, Math.Min(100, value)); Invalidate(); }
        }

        public override string Text
        {
            get => base.Text;
            set { base.Text = value; Invalidate(); }
        }

        public Appearance FillAppearance { get; set; } = new Appearance();
        /// <summary>
        /// PercentFormat, UseFlatMode and UseOsThemes are only stored. The placeholder [Formatted]
        /// in Text is always replaced by the value followed by " %", while the real bar formats the
        /// percentage with PercentFormat.
        /// </summary>
        public string PercentFormat { get; set; }
        public DefaultableBoolean UseFlatMode { get; set; }
        public DefaultableBoolean UseOsThemes { get; set; }

        protected override void OnPaint(PaintEventArgs e)
        {
            var r = ClientRectangle;
            e.Graphics.Clear(BackColor);
            var fill = FillAppearance.BackColor.IsEmpty ? SystemColors.Highlight : FillAppearance.BackColor;
            using (var b = new SolidBrush(fill))
                e.Graphics.FillRectangle(b, 0, 0, r.Width * _value / 100, r.Height);
            ControlPaint.DrawBorder(e.Graphics, r, SystemColors.ControlDark, ButtonBorderStyle.Solid);
            string text = (Text ?? "").Replace("[Formatted]", _value + " %");
            TextRenderer.DrawText(e.Graphics, text, Font, r, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
    }
}
