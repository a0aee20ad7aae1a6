// Stand-in for the DotNetBar SuperGrid library (DevComponents.DotNetBar.SuperGrid), written
// from the program's calls: the SuperGridControl, drawn by a DataGridView in virtual mode that
// shows PrimaryGrid's rows, with a filter bar (one box per column) above it.
using System;
using System.Drawing;
using System.Collections.Generic;
using System.Windows.Forms;
using DevComponents.DotNetBar.SuperGrid.Style;

namespace DevComponents.DotNetBar.SuperGrid
{
    public class FilterExprColors
    {
        public Color SysFunction { get; set; }
    }

    /// <summary>
    /// These args carry nothing here; the real args name the cell that was double-clicked.
    /// </summary>
    public class GridCellDoubleClickEventArgs : EventArgs { }
    public class GridFilterEditValueChangedEventArgs : EventArgs { }
    public class GridFilterEndEditEventArgs : EventArgs { }

    public class GridGetCellStyleEventArgs : EventArgs
    {
        internal GridGetCellStyleEventArgs(GridCell cell, CellVisualStyle style) { GridCell = cell; Style = style; }
        public GridCell GridCell { get; }
        public CellVisualStyle Style { get; }
    }

    public class GridGetRowCellStyleEventArgs : EventArgs
    {
        internal GridGetRowCellStyleEventArgs(GridRow row, StyleType type, CellVisualStyle style) { GridRow = row; StyleType = type; Style = style; }
        public GridRow GridRow { get; }
        public StyleType StyleType { get; }
        public CellVisualStyle Style { get; }
    }

    public class SuperGridControl : Control
    {
        readonly DataGridView _view;
        readonly Panel _filterBar = new Panel { Dock = DockStyle.Top, Height = 22, Visible = false };
        readonly List<TextBox> _filterBoxes = new List<TextBox>();
        BindingSource _bs;
        CurrencyManager _cm;
        bool _syncing, _filterDirty;

        public SuperGridControl()
        {
            PrimaryGrid = new GridPanel { Control = this };
            _view = new DataGridView
            {
                Dock = DockStyle.Fill, VirtualMode = true, AutoGenerateColumns = false, ReadOnly = true,
                AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersWidth = 24,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = true,
                BackgroundColor = SystemColors.Window,
            };
            Controls.Add(_view);
            Controls.Add(_filterBar);
            _view.CellValueNeeded += (s, e) => { var r = RowAt(e.RowIndex); if (r != null) e.Value = PrimaryGrid.Columns[e.ColumnIndex].GetValue(r.Item); };
            _view.CellValuePushed += (s, e) => { var r = RowAt(e.RowIndex); if (r != null) PrimaryGrid.Columns[e.ColumnIndex].SetValue(r.Item, e.Value); };
            _view.CellFormatting += OnCellFormatting;
            _view.SelectionChanged += (s, e) => UpdateSelection();
            _view.CurrentCellChanged += (s, e) => PushPosition();
            _view.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) CellDoubleClick?.Invoke(this, new GridCellDoubleClickEventArgs()); };
            _view.CellMouseDown += OnCellMouseDown;
            _view.KeyDown += (s, e) => OnKeyDown(e);
            _view.ColumnWidthChanged += (s, e) => LayoutFilterBoxes();
            _view.ColumnDisplayIndexChanged += (s, e) => LayoutFilterBoxes();
            _view.Scroll += (s, e) => LayoutFilterBoxes();
            _view.SizeChanged += (s, e) => LayoutFilterBoxes();
        }

        public GridPanel PrimaryGrid { get; }
        public FilterExprColors FilterExprColors { get; } = new FilterExprColors();
        /// <summary>
        /// This value is stored only and nothing in this control reads it, whereas the real control
        /// uses the key for licensing.
        /// </summary>
        public string LicenseKey { get; set; }

        public event EventHandler<GridCellDoubleClickEventArgs> CellDoubleClick;
        public event EventHandler<GridFilterEditValueChangedEventArgs> FilterEditValueChanged;
        public event EventHandler<GridFilterEndEditEventArgs> FilterEndEdit;
        public event EventHandler<GridGetCellStyleEventArgs> GetCellStyle;
        public event EventHandler<GridGetRowCellStyleEventArgs> GetRowCellStyle;

        public new bool Focus() => _view.Focus();

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            RowsChanged();
        }

        protected override void OnBindingContextChanged(EventArgs e)
        {
            base.OnBindingContextChanged(e);
            BindCurrency(PrimaryGrid.DataSource);
        }

        protected override void OnContextMenuStripChanged(EventArgs e)
        {
            base.OnContextMenuStripChanged(e);
            _view.ContextMenuStrip = ContextMenuStrip;
        }

        GridRow RowAt(int shownIndex) =>
            shownIndex >= 0 && shownIndex < PrimaryGrid.Shown.Count ? PrimaryGrid.Shown[shownIndex] : null;

        internal GridRow ActiveRow => RowAt(_view.CurrentCellAddress.Y);

        internal void InvalidateView() => _view.Invalidate();

        internal void AddViewColumn(GridColumn column)
        {
            // Because of NotSortable, clicking a header here never sorts the rows; the real grid
            // sorts a column on a header click by default.
            column.View = new DataGridViewTextBoxColumn { SortMode = DataGridViewColumnSortMode.NotSortable };
            _view.Columns.Add(column.View);
            column.Sync();
            if (_view.ColumnCount == 1) RowsChanged();
            UpdateFilterBar();
        }

        /// <summary>Shows the panel's current (filtered) rows and keeps the bound position.</summary>
        internal void RowsChanged()
        {
            var p = PrimaryGrid;
            _view.ReadOnly = !p.AllowEdit;
            _view.SelectionMode = p.SelectionGranularity == SelectionGranularity.Row
                ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect;
            // The alternate row colour is fixed in this stub; the real grid takes it from its
            // style settings.
            _view.AlternatingRowsDefaultCellStyle.BackColor = p.UseAlternateRowStyle ? Color.FromArgb(238, 243, 250) : Color.Empty;
            _syncing = true;
            try
            {
                _view.RowCount = 0;
                if (_view.ColumnCount > 0) _view.RowCount = p.Shown.Count;
            }
            finally { _syncing = false; }
            PullPosition();
            UpdateSelection();
            _view.Invalidate();
        }

        void UpdateSelection()
        {
            foreach (var r in PrimaryGrid.Rows.List) r.Selected = false;
            if (_view.SelectionMode == DataGridViewSelectionMode.FullRowSelect)
            {
                foreach (DataGridViewRow vr in _view.SelectedRows) { var r = RowAt(vr.Index); if (r != null) r.Selected = true; }
            }
            else
                foreach (DataGridViewCell vc in _view.SelectedCells) { var r = RowAt(vc.RowIndex); if (r != null) r.Selected = true; }
        }

        // The bound list's position (BindingSource or the form's CurrencyManager) and the
        // grid's active row follow each other.
        internal void BindCurrency(object dataSource)
        {
            if (_bs != null) _bs.PositionChanged -= OnPositionChanged;
            if (_cm != null) _cm.PositionChanged -= OnPositionChanged;
            _bs = dataSource as BindingSource;
            _cm = null;
            if (_bs != null) _bs.PositionChanged += OnPositionChanged;
            else if (dataSource != null && BindingContext != null)
            {
                try { _cm = BindingContext[dataSource] as CurrencyManager; }
                catch (ArgumentException) { }
                if (_cm != null) _cm.PositionChanged += OnPositionChanged;
            }
        }

        int Position
        {
            get => _bs != null ? _bs.Position : _cm != null ? _cm.Position : -1;
            set { if (_bs != null) _bs.Position = value; else if (_cm != null) _cm.Position = value; }
        }

        int PositionCount => _bs != null ? _bs.Count : _cm != null ? _cm.Count : 0;

        void OnPositionChanged(object sender, EventArgs e) => PullPosition();

        void PullPosition()
        {
            int pos = Position;
            if (_syncing || pos < 0) return;
            int shown = PrimaryGrid.Shown.FindIndex(r => r.RowIndex == pos);
            int first = FirstColumn();
            if (shown < 0 || first < 0 || _view.CurrentCellAddress.Y == shown) return;
            _syncing = true;
            try { _view.CurrentCell = _view[first, shown]; }
            finally { _syncing = false; }
        }

        void PushPosition()
        {
            var row = ActiveRow;
            if (_syncing || row == null || Position == row.RowIndex || row.RowIndex >= PositionCount) return;
            _syncing = true;
            try { Position = row.RowIndex; }
            finally { _syncing = false; }
        }

        int FirstColumn()
        {
            int best = -1;
            foreach (DataGridViewColumn c in _view.Columns)
                if (c.Visible && (best < 0 || c.DisplayIndex < _view.Columns[best].DisplayIndex)) best = c.Index;
            return best;
        }

        void OnCellMouseDown(object sender, DataGridViewCellMouseEventArgs e)
        {
            // A right click picks the row under the mouse for the context menu.
            if (e.Button != MouseButtons.Right || e.RowIndex < 0 || RowAt(e.RowIndex)?.Selected == true) return;
            int first = FirstColumn();
            if (first < 0) return;
            _view.CurrentCell = _view[e.ColumnIndex >= 0 ? e.ColumnIndex : first, e.RowIndex];
            _view.ClearSelection();
            _view.Rows[e.RowIndex].Selected = true;
        }

        void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            var row = RowAt(e.RowIndex);
            if (row == null || e.ColumnIndex < 0) return;
            var style = PrimaryGrid.Columns[e.ColumnIndex].CellStyles.Default.CopyOver(e.CellStyle.Font ?? _view.Font);
            GetRowCellStyle?.Invoke(this, new GridGetRowCellStyleEventArgs(row, StyleType.Default, style));
            GetCellStyle?.Invoke(this, new GridGetCellStyleEventArgs(row.GetCell(e.ColumnIndex), style));
            // Only font, text colour, background, right padding and alignment reach the drawn
            // cell. A BorderThickness set by a handler has no effect here, unlike in the real
            // grid, which draws cell borders by it.
            if (style.Font != null) e.CellStyle.Font = style.Font;
            if (!style.TextColor.IsEmpty) e.CellStyle.ForeColor = style.TextColor;
            if (!style.Background.Color1.IsEmpty) e.CellStyle.BackColor = style.Background.Color1;
            if (row.Selected)
            {
                e.CellStyle.BackColor = e.CellStyle.SelectionBackColor;
                e.CellStyle.ForeColor = e.CellStyle.SelectionForeColor;
            }
            if (style.Padding.Right != 0) e.CellStyle.Padding = new System.Windows.Forms.Padding(0, 0, style.Padding.Right, 0);
            switch (style.Alignment)
            {
                case Alignment.MiddleLeft: e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft; break;
                case Alignment.MiddleCenter: e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter; break;
                case Alignment.MiddleRight: e.CellStyle.Alignment = DataGridViewContentAlignment.MiddleRight; break;
            }
        }

        // Filter bar: one text box over each column; typing filters the rows, Enter or leaving
        // the box ends the edit.
        internal void UpdateFilterBar()
        {
            var p = PrimaryGrid;
            _filterBar.Visible = p.Filter.Visible && p.EnableFiltering;
            while (_filterBoxes.Count < p.Columns.Count)
            {
                var column = p.Columns[_filterBoxes.Count];
                var box = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
                box.TextChanged += (s, e) =>
                {
                    column.FilterText = box.Text;
                    _filterDirty = true;
                    PrimaryGrid.ApplyFilter();
                    FilterEditValueChanged?.Invoke(this, new GridFilterEditValueChangedEventArgs());
                };
                box.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { e.Handled = true; EndFilterEdit(); } };
                box.Leave += (s, e) => EndFilterEdit();
                _filterBoxes.Add(box);
                _filterBar.Controls.Add(box);
            }
            LayoutFilterBoxes();
        }

        void EndFilterEdit()
        {
            if (!_filterDirty) return;
            _filterDirty = false;
            FilterEndEdit?.Invoke(this, new GridFilterEndEditEventArgs());
        }

        void LayoutFilterBoxes()
        {
            if (!_filterBar.Visible) return;
            for (int i = 0; i < _filterBoxes.Count && i < _view.ColumnCount; i++)
            {
                var r = _view.Columns[i].Visible ? _view.GetColumnDisplayRectangle(i, false) : Rectangle.Empty;
                _filterBoxes[i].Visible = r.Width > 0;
                if (r.Width > 0) _filterBoxes[i].SetBounds(r.X, 1, r.Width, _filterBar.Height - 2);
            }
        }
    }
}
