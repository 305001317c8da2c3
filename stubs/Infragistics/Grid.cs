// Stand-in für Infragistics WinForms (Namensraum Infragistics.Win.UltraWinGrid): Tabelle über einem DataGridView, mit Spalten aus dem Elementtyp, Sortierung und Zeilenauswahl.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public enum AllowAddNew { Default, No, Yes }
    public enum AutoFitStyle { None, ExtendLastColumn, ResizeAllColumns }
    public enum CellClickAction { Default, Edit, RowSelect }
    public enum FilterUIType { Default, HeaderIcons, FilterRow }
    public enum HeaderClickAction { Default, Select, SortSingle, SortMulti }
    public enum ScrollBounds { ScrollToLastItem, ScrollToFill }
    public enum ScrollStyle { Default, Immediate }
    public enum SelectType { Default, None, Single, Extended }
    public enum SortIndicator { None, Ascending, Descending }
    public enum ViewStyleBand { Vertical, OutlookGroupBy }

    /// <summary>
    /// These event arguments carry nothing here, whereas the real ones name the cell or row that
    /// was double-clicked, or the kind of selection change.
    /// </summary>
    public class AfterSelectChangeEventArgs : EventArgs { }
    public delegate void AfterSelectChangeEventHandler(object sender, AfterSelectChangeEventArgs e);
    public class DoubleClickCellEventArgs : EventArgs { }
    public delegate void DoubleClickCellEventHandler(object sender, DoubleClickCellEventArgs e);
    public class DoubleClickRowEventArgs : EventArgs { }
    public delegate void DoubleClickRowEventHandler(object sender, DoubleClickRowEventArgs e);

    public class InitializeRowEventArgs : EventArgs
    {
        public InitializeRowEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }
    public delegate void InitializeRowEventHandler(object sender, InitializeRowEventArgs e);

    public class GroupByBox
    {
        public Appearance Appearance { get; set; }
        public Appearance BandLabelAppearance { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public bool Hidden { get; set; }
        public Appearance PromptAppearance { get; set; }
    }

    public class UltraGridOverride
    {
        private readonly UltraGrid _grid;
        private SelectType _selectTypeRow;
        internal UltraGridOverride(UltraGrid grid) { _grid = grid; }

        /// <summary>
        /// Apart from SelectTypeRow, which switches the view between single and multiple row
        /// selection, these settings are only stored here; the real grid applies them to
        /// appearance, editing, filtering and header clicks.
        /// </summary>
        public Appearance ActiveCellAppearance { get; set; }
        public Appearance ActiveRowAppearance { get; set; }
        public Appearance CardAreaAppearance { get; set; }
        public Appearance CellAppearance { get; set; }
        public Appearance GroupByRowAppearance { get; set; }
        public Appearance HeaderAppearance { get; set; }
        public Appearance RowAppearance { get; set; }
        public Appearance TemplateAddRowAppearance { get; set; }
        public AllowAddNew AllowAddNew { get; set; }
        public DefaultableBoolean AllowDelete { get; set; }
        public DefaultableBoolean AllowUpdate { get; set; }
        public DefaultableBoolean RowSelectors { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public int CellPadding { get; set; }
        public FilterUIType FilterUIType { get; set; }
        public HeaderClickAction HeaderClickAction { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public SelectType SelectTypeCell { get; set; }
        public SelectType SelectTypeCol { get; set; }

        public SelectType SelectTypeRow
        {
            get => _selectTypeRow;
            set { _selectTypeRow = value; _grid.ViewMultiSelect = value == SelectType.Extended; }
        }
    }

    public class UltraGridLayout
    {
        internal UltraGridLayout(UltraGrid grid)
        {
            Override = new UltraGridOverride(grid);
            Bands = new BandsCollection(grid);
        }
        public BandsCollection Bands { get; }
        public UltraGridOverride Override { get; }
        /// <summary>
        /// Appearance, border style, caption, group-by box, scroll regions, scroll style and view
        /// style are only stored, so OutlookGroupBy groups no rows here, unlike in the real grid.
        /// </summary>
        public Appearance Appearance { get; set; }
        public AutoFitStyle AutoFitStyle { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public ViewStyleBand ViewStyleBand { get; set; }
    }

    public class BandsCollection
    {
        private readonly UltraGridBand _band;
        internal BandsCollection(UltraGrid grid) { _band = new UltraGridBand(grid); }
        /// <summary>
        /// There is only one band, and any index but 0 throws, while the real grid has a band for
        /// each level of hierarchical data.
        /// </summary>
        public UltraGridBand this[int index] => index == 0 ? _band : throw new ArgumentOutOfRangeException(nameof(index));
    }

    public class UltraGridBand
    {
        internal UltraGridBand(UltraGrid grid)
        {
            Columns = new ColumnsCollection(grid);
            SortedColumns = new SortedColumnsCollection(grid);
        }
        public ColumnsCollection Columns { get; }
        public SortedColumnsCollection SortedColumns { get; }
    }

    public class ColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly UltraGrid _grid;
        internal readonly List<UltraGridColumn> List = new List<UltraGridColumn>();
        internal ColumnsCollection(UltraGrid grid) { _grid = grid; }

        public UltraGridColumn this[string key] => List.FirstOrDefault(c => c.Key == key) ?? throw new ArgumentException("Spalte " + key + " gibt es nicht");
        public UltraGridColumn this[int index] => List[index];
        public int Count => List.Count;
        public bool Exists(string key) => List.Any(c => c.Key == key);
        public IEnumerator<UltraGridColumn> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Sortierspalten; jede weitere ist ein nachgeordneter Schlüssel.</summary>
    public class SortedColumnsCollection : IEnumerable<UltraGridColumn>
    {
        private readonly UltraGrid _grid;
        internal readonly List<KeyValuePair<UltraGridColumn, bool>> List = new List<KeyValuePair<UltraGridColumn, bool>>();
        internal SortedColumnsCollection(UltraGrid grid) { _grid = grid; }

        public void Add(string key, bool descending) => Add(_grid.DisplayLayout.Bands[0].Columns[key], descending);

        public void Add(UltraGridColumn column, bool descending)
        {
            List.RemoveAll(p => p.Key == column);
            List.Add(new KeyValuePair<UltraGridColumn, bool>(column, descending));
            _grid.Sortieren();
        }

        public void Clear()
        {
            List.Clear();
            _grid.Sortieren();
        }

        public IEnumerator<UltraGridColumn> GetEnumerator() => List.Select(p => p.Key).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class ColumnHeader
    {
        private readonly UltraGridColumn _column;
        private string _caption;
        private int _visiblePosition;
        internal ColumnHeader(UltraGridColumn column) { _column = column; }

        public string Caption
        {
            get => _caption ?? _column.Key;
            set { _caption = value; _column.Geaendert(); }
        }

        public int VisiblePosition
        {
            get => _visiblePosition;
            set { _visiblePosition = value; _column.Geaendert(); }
        }
    }

    public class UltraGridColumn
    {
        private readonly UltraGrid _grid;
        private bool _hidden;
        private int _width = 100;
        private string _format;
        private ValueList _valueList;

        internal UltraGridColumn(UltraGrid grid, string key, int position)
        {
            _grid = grid;
            Key = key;
            Header = new ColumnHeader(this) { VisiblePosition = position };
        }

        internal System.ComponentModel.PropertyDescriptor Property { get; set; }

        public string Key { get; }
        public ColumnHeader Header { get; }

        public bool Hidden { get => _hidden; set { _hidden = value; Geaendert(); } }
        public int Width { get => _width; set { _width = value; Geaendert(); } }
        public string Format { get => _format; set { _format = value; Geaendert(); } }
        public ValueList ValueList { get => _valueList; set { _valueList = value; Geaendert(); } }

        public SortIndicator SortIndicator
        {
            get
            {
                var p = _grid.DisplayLayout.Bands[0].SortedColumns.List.FirstOrDefault(x => x.Key == this);
                return p.Key == null ? SortIndicator.None : p.Value ? SortIndicator.Descending : SortIndicator.Ascending;
            }
            set
            {
                var sorted = _grid.DisplayLayout.Bands[0].SortedColumns;
                if (value == SortIndicator.None)
                {
                    sorted.List.RemoveAll(x => x.Key == this);
                    _grid.Sortieren();
                }
                else
                {
                    sorted.Add(this, value == SortIndicator.Descending);
                }
            }
        }

        internal void Geaendert() => _grid.AnsichtErneuern();

        internal string Anzeige(object value)
        {
            if (value == null || value is DBNull) return "";
            if (_valueList != null) return _valueList.GetText(value);
            if (!string.IsNullOrEmpty(_format) && value is IFormattable f) return f.ToString(_format, null);
            return value.ToString();
        }
    }

    public class UltraGridCell
    {
        private readonly UltraGridRow _row;
        private readonly UltraGridColumn _column;
        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { _row = row; _column = column; }
        public UltraGridColumn Column => _column;
        public object Value => _row.ListObject == null ? null : _column.Property?.GetValue(_row.ListObject);
    }

    public class CellsCollection
    {
        private readonly UltraGridRow _row;
        private readonly ColumnsCollection _columns;
        internal CellsCollection(UltraGridRow row, ColumnsCollection columns) { _row = row; _columns = columns; }
        public UltraGridCell this[string key] => new UltraGridCell(_row, _columns[key]);
    }

    public class UltraGridRow
    {
        private Appearance _appearance;
        internal UltraGridRow(object listObject, ColumnsCollection columns)
        {
            ListObject = listObject;
            Cells = new CellsCollection(this, columns);
        }
        public object ListObject { get; }
        public CellsCollection Cells { get; }
        public Appearance Appearance => _appearance ?? (_appearance = new Appearance());
        internal bool HatAppearance => _appearance != null;
    }

    /// <summary>Zeilen in angezeigter (sortierter) Reihenfolge.</summary>
    public class RowsCollection : IEnumerable<UltraGridRow>
    {
        internal List<UltraGridRow> List = new List<UltraGridRow>();
        public int Count => List.Count;
        public UltraGridRow this[int index] => List[index];
        public IEnumerator<UltraGridRow> GetEnumerator() => List.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Ausgewählte Zeilen; jede Änderung löst AfterSelectChange aus.</summary>
    public class SelectedRowsCollection : IEnumerable<UltraGridRow>
    {
        private readonly UltraGrid _grid;
        internal readonly List<UltraGridRow> List = new List<UltraGridRow>();
        internal SelectedRowsCollection(UltraGrid grid) { _grid = grid; }

        public int Count => List.Count;
        public UltraGridRow this[int index] => List[index];

        public void Clear()
        {
            if (List.Count == 0) return;
            List.Clear();
            _grid.AuswahlGeaendert(true);
        }

        public void Add(UltraGridRow row)
        {
            if (List.Contains(row)) return;
            if (!_grid.ViewMultiSelect) List.Clear();
            List.Add(row);
            _grid.AuswahlGeaendert(true);
        }

        public IEnumerator<UltraGridRow> GetEnumerator() => List.ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Selected
    {
        internal Selected(UltraGrid grid) { Rows = new SelectedRowsCollection(grid); }
        public SelectedRowsCollection Rows { get; }
    }

    public class RowScrollRegion
    {
        private readonly UltraGrid _grid;
        internal RowScrollRegion(UltraGrid grid) { _grid = grid; }
        public void ScrollRowIntoView(UltraGridRow row) => _grid.Zeigen(row);
    }

    /// <summary>Tabelle: DataSource legt die Spalten aus dem Elementtyp und die Zeilen an.</summary>
    public class UltraGrid : UserControl, ISupportInitialize
    {
        private readonly DataGridView _view;
        private object _dataSource;
        private UltraGridRow _activeRow;
        private bool _sync;
        private bool _erneuernAngefordert;

        public UltraGrid()
        {
            // The view is always read-only with user adding and deleting of rows switched off,
            // whatever AllowUpdate, AllowAddNew and AllowDelete say.
            _view = new DataGridView
            {
                Dock = DockStyle.Fill,
                ReadOnly = true,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                AllowUserToResizeRows = false,
                RowHeadersVisible = false,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                MultiSelect = false,
                AutoGenerateColumns = false,
                BackgroundColor = SystemColors.Window,
            };
            Controls.Add(_view);
            DisplayLayout = new UltraGridLayout(this);
            Selected = new Selected(this);
            ActiveRowScrollRegion = new RowScrollRegion(this);
            _view.SelectionChanged += View_SelectionChanged;
            _view.CellDoubleClick += (s, e) =>
            {
                if (e.RowIndex < 0) return;
                DoubleClickCell?.Invoke(this, new DoubleClickCellEventArgs());
                DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs());
            };
            _view.KeyDown += (s, e) => OnKeyDown(e);
            // A header click always sorts by that one column: ascending first, and descending when
            // it was already ascending. This happens regardless of HeaderClickAction, which the
            // real grid follows.
            _view.ColumnHeaderMouseClick += (s, e) =>
            {
                var column = _view.Columns[e.ColumnIndex].Tag as UltraGridColumn;
                if (column == null) return;
                bool descending = column.SortIndicator == SortIndicator.Ascending;
                DisplayLayout.Bands[0].SortedColumns.List.Clear();
                DisplayLayout.Bands[0].SortedColumns.Add(column, descending);
            };
        }

        public event AfterSelectChangeEventHandler AfterSelectChange;
        public event DoubleClickCellEventHandler DoubleClickCell;
        public event DoubleClickRowEventHandler DoubleClickRow;
        public event InitializeRowEventHandler InitializeRow;

        public UltraGridLayout DisplayLayout { get; }
        public RowsCollection Rows { get; } = new RowsCollection();
        public Selected Selected { get; }
        public RowScrollRegion ActiveRowScrollRegion { get; }

        internal bool ViewMultiSelect
        {
            get => _view.MultiSelect;
            set => _view.MultiSelect = value;
        }

        public UltraGridRow ActiveRow
        {
            get => _activeRow;
            set { _activeRow = value; AnsichtErneuern(); }
        }

        public object DataSource
        {
            get => _dataSource;
            set
            {
                _dataSource = value;
                // The items are copied into a list once. Later changes to the source, even change
                // notifications of a binding list, reach this grid only when DataSource is set
                // again, unlike in the real grid.
                var items = value is IEnumerable e && !(value is string) ? e.Cast<object>().ToList() : new List<object>();
                var type = ListBindingHelper.GetListItemType(value);
                if ((type == null || type == typeof(object)) && items.Count > 0) type = items[0].GetType();
                var columns = DisplayLayout.Bands[0].Columns;
                if (type != null && type != typeof(object))
                {
                    var props = TypeDescriptor.GetProperties(type);
                    var alt = columns.List.ToDictionary(c => c.Key);
                    columns.List.Clear();
                    foreach (PropertyDescriptor p in props)
                    {
                        if (!alt.TryGetValue(p.Name, out var column)) column = new UltraGridColumn(this, p.Name, columns.List.Count);
                        column.Property = p;
                        columns.List.Add(column);
                    }
                }
                var sorted = DisplayLayout.Bands[0].SortedColumns;
                sorted.List.RemoveAll(x => !columns.List.Contains(x.Key));
                Rows.List = items.Select(i => new UltraGridRow(i, columns)).ToList();
                bool warAusgewaehlt = Selected.Rows.Count > 0;
                Selected.Rows.List.Clear();
                _activeRow = null;
                foreach (var row in Rows.List) InitializeRow?.Invoke(this, new InitializeRowEventArgs(row));
                Sortieren();
                // Mit den alten Zeilen geht ihre Auswahl; das meldet die Tabelle wie jede Änderung der Auswahl.
                if (warAusgewaehlt) AuswahlGeaendert(false);
            }
        }

        internal void Sortieren()
        {
            var keys = DisplayLayout.Bands[0].SortedColumns.List;
            if (keys.Count > 0)
            {
                Rows.List.Sort((a, b) =>
                {
                    foreach (var k in keys)
                    {
                        int c = Comparer.Default.Compare(a.Cells[k.Key.Key].Value, b.Cells[k.Key.Key].Value);
                        if (c != 0) return k.Value ? -c : c;
                    }
                    return 0;
                });
            }
            AnsichtErneuern();
        }

        internal void AnsichtErneuern()
        {
            if (!IsHandleCreated || _erneuernAngefordert) return;
            _erneuernAngefordert = true;
            BeginInvoke((Action)Erneuern);
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            Erneuern();
        }

        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            _view.Focus();
        }

        private void Erneuern()
        {
            _erneuernAngefordert = false;
            _sync = true;
            try
            {
                _view.Rows.Clear();
                _view.Columns.Clear();
                var columns = DisplayLayout.Bands[0].Columns.List.Where(c => !c.Hidden).OrderBy(c => c.Header.VisiblePosition).ToList();
                foreach (var c in columns)
                {
                    var vc = new DataGridViewTextBoxColumn { HeaderText = c.Header.Caption, Width = c.Width, Tag = c, SortMode = DataGridViewColumnSortMode.Programmatic };
                    _view.Columns.Add(vc);
                    if (c.SortIndicator != SortIndicator.None) vc.HeaderCell.SortGlyphDirection = c.SortIndicator == SortIndicator.Ascending ? SortOrder.Ascending : SortOrder.Descending;
                }
                // Any AutoFitStyle other than None makes only the last column fill the remaining
                // width, so ResizeAllColumns acts like ExtendLastColumn here.
                if (DisplayLayout.AutoFitStyle != AutoFitStyle.None && _view.Columns.Count > 0)
                    _view.Columns[_view.Columns.Count - 1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                foreach (var row in Rows.List)
                {
                    int i = _view.Rows.Add(columns.Select(c => (object)c.Anzeige(row.Cells[c.Key].Value)).ToArray());
                    _view.Rows[i].Tag = row;
                    // Of a row's Appearance only FontData.Bold is applied; the other appearance
                    // settings, which the real grid draws, have no effect.
                    if (row.HatAppearance && row.Appearance.FontData.Bold == DefaultableBoolean.True)
                        _view.Rows[i].DefaultCellStyle.Font = new Font(_view.Font, FontStyle.Bold);
                }
                _view.ClearSelection();
                foreach (DataGridViewRow vr in _view.Rows)
                {
                    if (Selected.Rows.List.Contains(vr.Tag)) vr.Selected = true;
                    if (vr.Tag == _activeRow && vr.Cells.Count > 0) _view.CurrentCell = vr.Cells[0];
                }
            }
            finally
            {
                _sync = false;
            }
        }

        internal void Zeigen(UltraGridRow row)
        {
            if (!IsHandleCreated) return;
            foreach (DataGridViewRow vr in _view.Rows)
                if (vr.Tag == row && vr.Displayed == false) _view.FirstDisplayedScrollingRowIndex = vr.Index;
        }

        internal void AuswahlGeaendert(bool programm)
        {
            if (programm) AnsichtErneuern();
            AfterSelectChange?.Invoke(this, new AfterSelectChangeEventArgs());
        }

        private void View_SelectionChanged(object sender, EventArgs e)
        {
            if (_sync) return;
            // Nur der Benutzer (im fokussierten Raster) ändert die Auswahl; eine eigene Auswahl des DataGridView
            // (etwa der ersten Zeile beim Erscheinen) wird durch die des Modells ersetzt.
            if (!_view.ContainsFocus)
            {
                AnsichtErneuern();
                return;
            }
            Selected.Rows.List.Clear();
            Selected.Rows.List.AddRange(_view.SelectedRows.Cast<DataGridViewRow>().OrderBy(r => r.Index).Select(r => (UltraGridRow)r.Tag));
            _activeRow = _view.CurrentRow?.Tag as UltraGridRow;
            AuswahlGeaendert(false);
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
