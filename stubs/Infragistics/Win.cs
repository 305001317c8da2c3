// Stand-in für Infragistics WinForms (Namensräume Infragistics.Shared und Infragistics.Win): Darstellungs-Einstellungen und Wertelisten.
using System.Collections.Generic;
using System.Drawing;

namespace Infragistics.Shared
{
    /// <summary>Platzhalter, damit der Namensraum existiert.</summary>
    public class SharedObject { }
}

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum GradientAlignment { Default, Element, Client, Form, Container }
    /// <summary>
    /// This stub lists only five gradient styles; the Infragistics enum also has others, such as
    /// Circular, Rectangular and ForwardDiagonal.
    /// </summary>
    public enum GradientStyle { Default, None, Vertical, Horizontal, Elliptical }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand, WindowsVista, XPThemed }
    public enum TextTrimming { Default, None, EllipsisCharacter }
    /// <summary>
    /// This stub lists only five border styles; the Infragistics enum also has others, such as
    /// Dashed, Inset and Raised.
    /// </summary>
    public enum UIElementBorderStyle { Default, None, Solid, Dotted, InsetSoft }

    /// <summary>Schriftangaben einer Darstellung.</summary>
    public class FontData
    {
        public DefaultableBoolean Bold { get; set; }
        public string BoldAsString
        {
            get => Bold.ToString();
            set => Bold = bool.TryParse(value, out bool b) ? (b ? DefaultableBoolean.True : DefaultableBoolean.False) : DefaultableBoolean.Default;
        }
        public string Name { get; set; }
        public float SizeInPoints { get; set; }

        /// <summary>Die Schrift, die diese Angaben aus der Grundschrift machen.</summary>
        public Font Apply(Font basis)
        {
            if (basis == null) return null;
            var style = Bold == DefaultableBoolean.True ? basis.Style | FontStyle.Bold : Bold == DefaultableBoolean.False ? basis.Style & ~FontStyle.Bold : basis.Style;
            return new Font(string.IsNullOrEmpty(Name) ? basis.FontFamily.Name : Name, SizeInPoints > 0 ? SizeInPoints : basis.SizeInPoints, style);
        }
    }

    /// <summary>Darstellung: Farben, Schrift, Bild und Ausrichtung.</summary>
    public class Appearance
    {
        public Color BackColor { get; set; }
        public Color BackColor2 { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public Color BorderColor { get; set; }
        public Color ForeColor { get; set; }
        public FontData FontData { get; } = new FontData();
        public object Image { get; set; }
        public string TextHAlignAsString { get; set; }
        public string TextVAlignAsString { get; set; }
        public TextTrimming TextTrimming { get; set; }
    }

    /// <summary>Eintrag einer Werteliste: Datenwert und angezeigter Text.</summary>
    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue, string displayText)
        {
            DataValue = dataValue;
            DisplayText = displayText;
        }
        public object DataValue { get; set; }
        public string DisplayText { get; set; }
        public override string ToString() => DisplayText ?? DataValue?.ToString() ?? "";
    }

    /// <summary>Einträge einer Werteliste; Changed meldet dem Steuerelement neue Einträge.</summary>
    public class ValueListItemsCollection : List<ValueListItem>
    {
        public event System.EventHandler Changed;

        public new void AddRange(IEnumerable<ValueListItem> items)
        {
            base.AddRange(items);
            Changed?.Invoke(this, System.EventArgs.Empty);
        }
    }

    /// <summary>Werteliste, z.B. für die Anzeige einer Spalte.</summary>
    public class ValueList
    {
        public ValueListItemsCollection ValueListItems { get; } = new ValueListItemsCollection();

        /// <summary>Der Text zum Datenwert, sonst der Wert selbst.</summary>
        public string GetText(object value)
        {
            foreach (var item in ValueListItems)
                if (Equals(item.DataValue, value)) return item.DisplayText;
            return value?.ToString();
        }
    }
}
