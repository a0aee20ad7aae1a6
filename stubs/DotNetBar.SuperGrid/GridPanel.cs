// Stand-in for the DotNetBar SuperGrid library (DevComponents.DotNetBar.SuperGrid), written
// from the program's calls: the grid panel (PrimaryGrid) with its columns, rows and cells.
// Rows are read from the bound list (DataTable, DataView, BindingSource...) and follow its
// changes; cell values are read live from the row's item.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using DevComponents.DotNetBar.SuperGrid.Style;

namespace DevComponents.DotNetBar.SuperGrid
{
    /// <summary>
    /// This stub has only NotSet and Fill; the real enum has further modes, such as sizing a column
    /// to its cells' contents.
    /// </summary>
    public enum ColumnAutoSizeMode { NotSet, Fill }

    public enum FilterMatchType { None, Wildcards, RegularExpressions }

    public enum SelectionGranularity { Cell, Row }

    /// <summary>
    /// This value is stored only, because neither the panel nor the control here reads it. No
    /// group-by row is drawn, while the real grid shows one for dragging column headers into
    /// groups.
    /// </summary>
    public class GridGroupByRow
    {
        public bool Visible { get; set; }
        public string WatermarkText { get; set; }
    }

    /// <summary>
    /// This value is stored only, and this stub draws no footer row, unlike the real grid.
    /// </summary>
    public class GridFooter
    {
        public bool Visible { get; set; }
    }

    public class GridFilter
    {
        internal GridPanel Panel;
        bool _visible;
        public bool Visible { get => _visible; set { _visible = value; Panel?.Control?.UpdateFilterBar(); } }
    }

    public class GridColumn
    {
        internal GridPanel Panel;
        internal DataGridViewTextBoxColumn View;
        internal string FilterText = "";
        PropertyDescriptor _pd;
        int _pdVersion = -1;
        string _name, _header, _dataProperty;
        int _width = 100, _displayIndex = -1;
        bool _visible = true;
        ColumnAutoSizeMode _autoSize;

        public GridColumn() { }
        public GridColumn(string name) { _name = name; }

        public CellVisualStyles CellStyles { get; } = new CellVisualStyles();

        public string Name { get => _name; set { _name = value; Sync(); } }
        public string HeaderText { get => _header; set { _header = value; Sync(); } }
        public string DataPropertyName { get => _dataProperty; set { _dataProperty = value; _pdVersion = -1; } }
        public int Width { get => _width; set { _width = value; Sync(); } }
        public bool Visible { get => _visible; set { _visible = value; Sync(); } }
        public ColumnAutoSizeMode AutoSizeMode { get => _autoSize; set { _autoSize = value; Sync(); } }
        public int DisplayIndex { get => View?.DisplayIndex ?? _displayIndex; set { _displayIndex = value; Sync(); } }

        internal void Sync()
        {
            if (View == null) return;
            View.Name = _name ?? "";
            View.HeaderText = _header ?? _name ?? "";
            View.Visible = _visible;
            View.AutoSizeMode = _autoSize == ColumnAutoSizeMode.Fill ? DataGridViewAutoSizeColumnMode.Fill : DataGridViewAutoSizeColumnMode.NotSet;
            if (_autoSize != ColumnAutoSizeMode.Fill && _width > 0) View.Width = _width;
            if (_displayIndex >= 0 && _displayIndex < View.DataGridView.ColumnCount) { View.DisplayIndex = _displayIndex; _displayIndex = -1; }
            Panel?.Control?.UpdateFilterBar();
        }

        internal object GetValue(object item)
        {
            if (Panel == null || item == null) return null;
            if (_pdVersion != Panel.PropsVersion)
            {
                string key = string.IsNullOrEmpty(_dataProperty) ? _name : _dataProperty;
                _pd = key == null ? null : Panel.Props?.Find(key, true);
                _pdVersion = Panel.PropsVersion;
            }
            return _pd?.GetValue(item);
        }

        internal void SetValue(object item, object value)
        {
            GetValue(item);
            if (_pd != null && !_pd.IsReadOnly) _pd.SetValue(item, value);
        }
    }

    public class GridColumnCollection
    {
        readonly GridPanel _panel;
        readonly List<GridColumn> _list = new List<GridColumn>();
        internal GridColumnCollection(GridPanel panel) { _panel = panel; }

        internal int Count => _list.Count;

        public GridColumn this[int index] => _list[index];

        public GridColumn this[string name] =>
            _list.Find(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));

        public int Add(GridColumn column)
        {
            _list.Add(column);
            _panel.ColumnAdded(column);
            return _list.Count - 1;
        }

        internal int IndexOf(GridColumn column) => _list.IndexOf(column);
    }

    public class GridCell
    {
        readonly GridRow _row;
        readonly GridColumn _column;
        internal GridCell(GridRow row, GridColumn column) { _row = row; _column = column; }

        /// <summary>
        /// The value is read-only here and is taken from the row's item on each read; the real
        /// cell's Value can also be set.
        /// </summary>
        public object Value => _column.GetValue(_row.Item);

        public int ColumnIndex => _row.Panel.Columns.IndexOf(_column);
    }

    public class GridCellCollection
    {
        readonly GridRow _row;
        internal GridCellCollection(GridRow row) { _row = row; }

        public GridCell this[int index] => new GridCell(_row, _row.Panel.Columns[index]);

        public GridCell this[string name]
        {
            get { var c = _row.Panel.Columns[name]; return c == null ? null : new GridCell(_row, c); }
        }
    }

    /// <summary>Base of the grid's parts; GridPanel names the panel a part belongs to.</summary>
    public abstract class GridElement
    {
        internal GridPanel Panel;
        internal GridElement() { }
        public GridPanel GridPanel => Panel;
    }

    public class GridRow : GridElement
    {
        internal readonly object Item;
        internal bool Selected;
        internal bool Shown = true;
        GridCellCollection _cells;

        internal GridRow(GridPanel panel, int index, object item) { Panel = panel; RowIndex = index; Item = item; }

        public int RowIndex { get; }
        public bool IsSelected => Selected && Shown;
        public bool Visible => Shown;
        public GridCellCollection Cells => _cells ?? (_cells = new GridCellCollection(this));
        public GridCell GetCell(int columnIndex) => Cells[columnIndex];
    }

    /// <summary>
    /// There is no Add here, so rows come only from DataSource; the real collection also takes rows
    /// added in code.
    /// </summary>
    public class GridItemsCollection
    {
        internal readonly List<GridRow> List = new List<GridRow>();
        public int Count => List.Count;
        public GridRow this[int index] => List[index];
    }

    /// <summary>The grid's one panel: columns, rows from the data source, the filter.</summary>
    public class GridPanel : GridElement
    {
        object _dataSource;
        IList _list;
        internal PropertyDescriptorCollection Props;
        internal int PropsVersion;
        internal readonly List<GridRow> Shown = new List<GridRow>();
        internal SuperGridControl Control;

        internal GridPanel()
        {
            Panel = this;
            Columns = new GridColumnCollection(this);
            Filter.Panel = this;
        }

        public GridColumnCollection Columns { get; }
        public GridItemsCollection Rows { get; } = new GridItemsCollection();
        public GridGroupByRow GroupByRow { get; } = new GridGroupByRow();
        public GridFilter Filter { get; } = new GridFilter();
        public GridFooter Footer { get; } = new GridFooter();

        public bool AllowEdit { get; set; } = true;
        public bool AllowNullCellMerge { get; set; }
        public bool EnableColumnFiltering { get; set; }
        public bool EnableFiltering { get; set; }
        public bool EnableRowFiltering { get; set; }
        public FilterMatchType FilterMatchType { get; set; }
        public int PrimaryColumnIndex { get; set; }
        public SelectionGranularity SelectionGranularity { get; set; }
        /// <summary>
        /// ShowTreeButtons and ShowTreeLines are stored only, because rows here form a flat list
        /// with no nested rows to expand. The real grid draws tree buttons and lines for nested
        /// rows.
        /// </summary>
        public bool ShowTreeButtons { get; set; }
        public bool ShowTreeLines { get; set; }
        public bool UseAlternateRowStyle { get; set; }

        public GridRow ActiveRow => Control?.ActiveRow;

        public int SelectedRowCount
        {
            get { int n = 0; foreach (var r in Rows.List) if (r.IsSelected) n++; return n; }
        }

        public GridCell GetCell(int rowIndex, int columnIndex) => Rows[rowIndex].GetCell(columnIndex);

        public object DataSource
        {
            get => _dataSource;
            set
            {
                if (_list is IBindingList old) old.ListChanged -= OnListChanged;
                _dataSource = value;
                _list = value == null ? null : ListBindingHelper.GetList(value) as IList;
                if (_list is IBindingList bl) bl.ListChanged += OnListChanged;
                Control?.BindCurrency(value);
                Reload(true);
            }
        }

        void OnListChanged(object sender, ListChangedEventArgs e)
        {
            if (e.ListChangedType == ListChangedType.ItemChanged) { Control?.InvalidateView(); return; }
            var t = e.ListChangedType;
            Reload(t == ListChangedType.Reset || t == ListChangedType.PropertyDescriptorAdded
                || t == ListChangedType.PropertyDescriptorChanged || t == ListChangedType.PropertyDescriptorDeleted);
        }

        void Reload(bool schema)
        {
            Rows.List.Clear();
            Shown.Clear();
            if (schema)
            {
                Props = _list == null ? null : ListBindingHelper.GetListItemProperties(_list);
                PropsVersion++;
                if (Columns.Count == 0 && Props != null)
                    foreach (PropertyDescriptor pd in Props)
                        Columns.Add(new GridColumn(pd.Name) { DataPropertyName = pd.Name, HeaderText = pd.DisplayName });
            }
            if (_list != null)
                for (int i = 0; i < _list.Count; i++) Rows.List.Add(new GridRow(this, i, _list[i]));
            ApplyFilter();
        }

        internal void ColumnAdded(GridColumn column)
        {
            column.Panel = this;
            Control?.AddViewColumn(column);
        }

        /// <summary>Shows only the rows whose cells match every column's filter text.</summary>
        internal void ApplyFilter()
        {
            var filters = new List<KeyValuePair<GridColumn, Func<string, bool>>>();
            if (EnableFiltering)
                for (int i = 0; i < Columns.Count; i++)
                {
                    var c = Columns[i];
                    if (c.FilterText.Length == 0) continue;
                    filters.Add(new KeyValuePair<GridColumn, Func<string, bool>>(c, Matcher(c.FilterText)));
                }
            Shown.Clear();
            foreach (var r in Rows.List)
            {
                r.Shown = filters.TrueForAll(f => f.Value(Convert.ToString(f.Key.GetValue(r.Item)) ?? ""));
                if (r.Shown) Shown.Add(r);
            }
            Control?.RowsChanged();
        }

        Func<string, bool> Matcher(string text)
        {
            string pattern = FilterMatchType == FilterMatchType.RegularExpressions ? text
                : FilterMatchType == FilterMatchType.Wildcards ? "^" + Regex.Escape(text).Replace("\\*", ".*").Replace("\\?", ".") + "$"
                : null;
            if (pattern == null) return s => s.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0;
            try
            {
                var rx = new Regex(pattern, RegexOptions.IgnoreCase | RegexOptions.CultureInvariant);
                return s => rx.IsMatch(s);
            }
            catch (ArgumentException) { return s => s.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0; }
        }
    }
}
