// Stands in for the commercial grid control EvteRio.Windows.iGridLib: columns, rows, cells, the header
// and the grid's small settings objects, with the members the program and the add-on call.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public class iGCol
    {
        internal readonly iGrid grid;
        internal readonly List<iGColHdr> hdr = new List<iGColHdr>();
        private string text;
        private int width = 64;
        private bool visible = true;
        internal iGCol(iGrid g) { grid = g; }

        public string Key { get; set; }
        public string Text { get { return text; } set { text = value; grid.Touch(); } }
        public int Width { get { return width; } set { width = Math.Max(0, value); grid.Touch(); } }
        public bool Visible { get { return visible; } set { visible = value; grid.Touch(); } }
        public iGCellStyle CellStyle { get; set; } = new iGCellStyle();
        public iGColHdrStyle ColHdrStyle { get; set; } = new iGColHdrStyle();
        public object DefaultCellValue { get; set; }
        public bool AllowGrouping { get; set; } = true;
        public bool ShowWhenGrouped { get; set; }
        public bool AllowSizing { get; set; } = true;
        public int Index { get { return grid.Cols.list.IndexOf(this); } }
        public IEnumerable<iGCell> Cells { get { foreach (iGRow r in grid.Rows.list.ToArray()) yield return new iGCell(r, this); } }

        internal iGColHdr Hdr(int row)
        {
            while (hdr.Count <= row) hdr.Add(new iGColHdr(this, hdr.Count));
            return hdr[row];
        }
    }

    public class iGColCollection : IEnumerable<iGCol>
    {
        private readonly iGrid grid;
        internal readonly List<iGCol> list = new List<iGCol>();
        internal iGColCollection(iGrid g) { grid = g; }

        public iGCol this[int index] { get { return list[index]; } }
        public iGCol this[string key]
        {
            get
            {
                foreach (iGCol c in list) if (c.Key == key) return c;
                throw new ArgumentException("No column with the key '" + key + "'.");
            }
        }
        public int Count
        {
            get { return list.Count; }
            set { if (value > list.Count) AddRange(value - list.Count); else while (list.Count > value) RemoveAt(list.Count - 1); }
        }
        public iGCol Add() { AddRange(1); return list[list.Count - 1]; }
        public iGCol Add(string key, int width) { iGCol c = Add(); c.Key = key; c.Width = width; return c; }
        public void AddRange(int count)
        {
            int first = list.Count;
            for (int i = 0; i < count; i++) list.Add(new iGCol(grid));
            grid.OnColsAdded(first, count);
        }
        public void Clear()
        {
            if (list.Count == 0) return;
            grid.OnColsRemoving(0, list.Count);
            list.Clear();
            grid.GroupObject.keys.Clear();
            grid.ColsChanged();
        }
        private void RemoveAt(int index)
        {
            grid.OnColsRemoving(index, 1);
            list.RemoveAt(index);
            grid.ColsChanged();
        }
        public IEnumerator<iGCol> GetEnumerator() { return list.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    internal class CellData
    {
        internal object Value;
        internal iGCellStyle Own, Style;
        internal int ImageIndex = -1, SpanCols = 1;
        internal iGCellTypeFlags TypeFlags;
    }

    public class iGRow
    {
        internal iGrid grid;
        internal readonly Dictionary<iGCol, CellData> data = new Dictionary<iGCol, CellData>();
        internal bool isGroup;
        internal object groupValue;
        internal iGCol groupCol;
        private int level, height = -1;
        private bool expanded = true, visible = true;
        internal iGRow(iGrid g) { grid = g; Cells = new iGRowCellCollection(this); }

        internal CellData Data(iGCol c, bool create)
        {
            CellData d;
            if (!data.TryGetValue(c, out d) && create) data[c] = d = new CellData();
            return d;
        }

        public iGRowCellCollection Cells { get; private set; }
        public iGCellStyle CellStyle { get; set; } = new iGCellStyle();
        public int Level { get { return level; } set { level = Math.Max(0, value); Touch(); } }
        public bool Expanded { get { return expanded; } set { expanded = value; Touch(); } }
        public iGTreeButtonState TreeButton { get; set; }
        public bool Visible { get { return visible; } set { visible = value; Touch(); } }
        public bool Sortable { get; set; } = true;
        public iGRowType Type { get { return isGroup ? iGRowType.GroupRow : iGRowType.Normal; } }
        public int Index { get { return grid == null ? -1 : grid.Rows.list.IndexOf(this); } }
        public int Height { get { return height > 0 ? height : grid.DefaultRow.Height; } set { height = value; Touch(); } }

        // True when every parent row (the nearest earlier rows with lower levels) is expanded.
        // Setting it expands (True) or collapses (False) the parents.
        public bool VisibleParentExpanded
        {
            get { foreach (iGRow p in Parents()) if (!p.expanded) return false; return true; }
            set
            {
                if (value) foreach (iGRow p in Parents()) p.expanded = true;
                else foreach (iGRow p in Parents()) { p.expanded = false; break; }
                Touch();
            }
        }

        internal IEnumerable<iGRow> Parents()
        {
            if (grid == null) yield break;
            List<iGRow> rows = grid.Rows.list;
            int lev = level;
            for (int i = rows.IndexOf(this) - 1; i >= 0 && lev > 0; i--)
                if (rows[i].level < lev) { lev = rows[i].level; yield return rows[i]; }
        }

        // Makes the row as high as its tallest cell text.
        public void AutoHeight()
        {
            if (grid == null) return;
            int h = grid.DefaultRow.Height;
            using (Bitmap bmp = new Bitmap(1, 1))
            using (Graphics g = Graphics.FromImage(bmp))
                foreach (iGCol c in grid.Cols.list)
                {
                    iGCell cell = new iGCell(this, c);
                    string t = cell.Text;
                    if (t.Length == 0) continue;
                    SizeF s = g.MeasureString(t, cell.Font, Math.Max(1, c.Width - 4));
                    h = Math.Max(h, (int)Math.Ceiling(s.Height) + 4);
                }
            Height = h;
        }

        private void Touch() { if (grid != null) grid.Touch(); }
    }

    public class iGRowCellCollection
    {
        private readonly iGRow row;
        internal iGRowCellCollection(iGRow r) { row = r; }
        public iGCell this[int colIndex] { get { return new iGCell(row, colIndex < 0 ? null : row.grid.Cols[colIndex]); } }
        public iGCell this[string colKey] { get { return new iGCell(row, row.grid.Cols[colKey]); } }
    }

    public class iGRowCollection : IEnumerable<iGRow>
    {
        private readonly iGrid grid;
        internal readonly List<iGRow> list = new List<iGRow>();
        internal iGRowCollection(iGrid g) { grid = g; }

        public iGRow this[int index] { get { return list[index]; } }
        // Nothing in the program gives rows keys, so no row matches one.
        public iGRow this[string key] { get { throw new ArgumentException("No row with the key '" + key + "'."); } }
        public int Count { get { return list.Count; } }
        public iGRow Add() { return Insert(list.Count); }
        public iGRow Insert(int index)
        {
            iGRow r = new iGRow(grid);
            foreach (iGCol c in grid.Cols.list)
                if (c.DefaultCellValue != null) r.Data(c, true).Value = c.DefaultCellValue;
            list.Insert(index, r);
            grid.Touch();
            return r;
        }
        public void RemoveAt(int index)
        {
            iGRow r = list[index];
            grid.RowRemoving(r);
            list.RemoveAt(index);
            r.grid = null;
            grid.Touch();
        }
        public void Clear()
        {
            foreach (iGRow r in list.ToArray()) { grid.RowRemoving(r); r.grid = null; }
            list.Clear();
            grid.Touch();
        }
        public IEnumerator<iGRow> GetEnumerator() { return list.ToList().GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class iGCell
    {
        internal readonly iGRow row;
        internal readonly iGCol col;
        internal iGCell(iGRow r, iGCol c) { row = r; col = c; }

        private iGrid Grid { get { return row.grid; } }
        private CellData Data(bool create) { return col == null ? null : row.Data(col, create); }
        private iGCellStyle Own { get { CellData d = Data(true); return d.Own ?? (d.Own = new iGCellStyle()); } }

        // Style chain, nearest first: the cell's own settings, its style, the row's, the column's, the grid default.
        internal IEnumerable<iGCellStyle> Chain()
        {
            CellData d = Data(false);
            if (d != null) { if (d.Own != null) yield return d.Own; if (d.Style != null) yield return d.Style; }
            if (row.CellStyle != null) yield return row.CellStyle;
            if (col != null && col.CellStyle != null) yield return col.CellStyle;
            if (Grid != null && Grid.DefaultCol.CellStyle != null) yield return Grid.DefaultCol.CellStyle;
        }
        internal T? Get<T>(Func<iGCellStyle, T?> f) where T : struct { foreach (iGCellStyle s in Chain()) { T? v = f(s); if (v.HasValue) return v; } return null; }
        internal T GetRef<T>(Func<iGCellStyle, T> f) where T : class { foreach (iGCellStyle s in Chain()) { T v = f(s); if (v != null) return v; } return null; }
        internal Color GetColor(Func<iGCellStyle, Color> f) { foreach (iGCellStyle s in Chain()) { Color v = f(s); if (!v.IsEmpty) return v; } return Color.Empty; }

        public object Value
        {
            get { if (col == null) return row.groupValue; CellData d = Data(false); return d == null ? null : d.Value; }
            set { if (col == null) row.groupValue = value; else Data(true).Value = value; if (Grid != null) Grid.Touch(); }
        }
        // The displayed text: the value after the format string, "" for an empty cell.
        public string Text { get { return iGrid.FormatValue(Value, FormatString); } }
        public iGCellStyle Style
        {
            get { CellData d = Data(true); return d.Style ?? (d.Style = new iGCellStyle()); }
            set { Data(true).Style = value; }
        }
        public iGContentAlignment TextAlign { get { return Get(s => s.textAlign) ?? iGContentAlignment.MiddleLeft; } set { Own.textAlign = value; } }
        public Color ForeColor { get { return GetColor(s => s.foreColor); } set { Own.foreColor = value; } }
        public Color BackColor { get { return GetColor(s => s.backColor); } set { Own.backColor = value; } }
        public ImageList ImageList { get { return GetRef(s => s.imageList); } set { Own.imageList = value; } }
        public Font Font { get { return GetRef(s => s.font) ?? (Grid != null ? Grid.Font : Control.DefaultFont); } set { Own.font = value; } }
        public iGIndent ContentIndent { get { return Get(s => s.contentIndent) ?? iGrid.DefaultIndent; } set { Own.contentIndent = value; } }
        public string FormatString { get { return GetRef(s => s.formatString); } set { Own.formatString = value; } }
        public iGBool Selectable { get { return Get(s => s.selectable) ?? iGBool.True; } set { Own.selectable = value; } }
        public iGBool SingleClickEdit
        {
            get { return Get(s => s.singleClickEdit) ?? (Grid != null && Grid.SingleClickEdit ? iGBool.True : iGBool.False); }
            set { Own.singleClickEdit = value; }
        }
        public int SpanCols { get { CellData d = Data(false); return d == null ? 1 : d.SpanCols; } set { Data(true).SpanCols = Math.Max(1, value); if (Grid != null) Grid.Touch(); } }
        public int ImageIndex { get { CellData d = Data(false); return d == null ? -1 : d.ImageIndex; } set { Data(true).ImageIndex = value; if (Grid != null) Grid.Touch(); } }
        public iGCellTypeFlags TypeFlags { get { CellData d = Data(false); return d == null ? 0 : d.TypeFlags; } set { Data(true).TypeFlags = value; } }
        public iGCellTypeFlags EffectiveTypeFlags { get { return TypeFlags; } }
        public iGCellType EffectiveType { get { return Get(s => s.type) == iGCellType.Check ? iGCellType.Check : iGCellType.Text; } }
        public CheckState EffectiveCheckState
        {
            get
            {
                object v = Value;
                if (v is CheckState) return (CheckState)v;
                if (v is bool) return (bool)v ? CheckState.Checked : CheckState.Unchecked;
                return CheckState.Unchecked;
            }
        }
        public bool Selected
        {
            get { return Grid != null && Grid.CurCell != null && Grid.CurCell.row == row && Grid.CurCell.col == col; }
            set { if (Grid != null) { if (value) Grid.SetCurCell(row, col); else if (Selected) Grid.SetCurCell(null, null); } }
        }
        public int RowIndex { get { return row.Index; } }
        public int ColIndex { get { return col == null ? -1 : col.Index; } }
        public string ColKey { get { return col == null ? null : col.Key; } }
        public Rectangle Bounds { get { return Grid == null ? Rectangle.Empty : Grid.CellBounds(row, col); } }
    }

    public class iGCellCollection
    {
        private readonly iGrid grid;
        internal iGCellCollection(iGrid g) { grid = g; }
        public iGCell this[int rowIndex, int colIndex] { get { return grid.Rows[rowIndex].Cells[colIndex]; } }
        public iGCell this[int rowIndex, string colKey] { get { return grid.Rows[rowIndex].Cells[colKey]; } }
        // The cell under a point in client coordinates, or null.
        public iGCell FromPoint(int x, int y) { return grid.CellAt(new Point(x, y)); }
    }

    // A header cell: row 0 holds the column texts, higher rows sit above it.
    public class iGColHdr
    {
        private readonly iGCol col;
        private readonly int row;
        private object val;
        internal int spanCols = 1;
        internal Color backColor;
        internal IiGDropDownControl dropDown;
        internal iGColHdr(iGCol c, int r) { col = c; row = r; }

        public object Value { get { return row == 0 ? col.Text : val; } set { if (row == 0) col.Text = Convert.ToString(value); else val = value; col.grid.Touch(); } }
        public int SpanCols { get { return spanCols; } set { spanCols = Math.Max(1, value); col.grid.Touch(); } }
        public Color BackColor { get { return backColor; } set { backColor = value; col.grid.Touch(); } }
        public IiGDropDownControl DropDownControl { get { return dropDown; } set { dropDown = value; col.grid.Touch(); } }
        public int ColIndex { get { return col.Index; } }
    }

    public class iGColHdrCellCollection
    {
        private readonly iGrid grid;
        internal iGColHdrCellCollection(iGrid g) { grid = g; }
        public iGColHdr this[int rowIndex, int colIndex] { get { return grid.Cols[colIndex].Hdr(rowIndex); } }
    }

    public class iGHdrRowCollection
    {
        private readonly iGrid grid;
        internal int count = 1;
        internal iGHdrRowCollection(iGrid g) { grid = g; }
        public void Add() { count++; grid.Touch(); }
    }

    public class iGHeader
    {
        private readonly iGrid grid;
        private int height = 20;
        private bool visible = true;
        internal iGHeader(iGrid g) { grid = g; Rows = new iGHdrRowCollection(g); Cells = new iGColHdrCellCollection(g); }
        // The height of one header row.
        public int Height { get { return height; } set { height = value; grid.Touch(); } }
        public bool Visible { get { return visible; } set { visible = value; grid.Touch(); } }
        public iGControlPaintAppearance Appearance { get; set; }
        public iGHdrRowCollection Rows { get; private set; }
        public iGColHdrCellCollection Cells { get; private set; }
    }

    public class iGRowHeader
    {
        private readonly iGrid grid;
        private bool visible;
        internal iGRowHeader(iGrid g) { grid = g; }
        public bool Visible { get { return visible; } set { visible = value; grid.Touch(); } }
        public iGControlPaintAppearance Appearance { get; set; }
    }

    public class iGPenStyle
    {
        public Color Color { get; set; } = Color.Gainsboro;
        public int Width { get; set; } = 1;
        public DashStyle DashStyle { get; set; }
    }

    public class iGGridLines
    {
        public iGGridLinesMode Mode { get; set; } = iGGridLinesMode.Both;
        public iGPenStyle Horizontal { get; private set; } = new iGPenStyle();
        public iGPenStyle Vertical { get; private set; } = new iGPenStyle();
        public iGPenStyle GroupRows { get; private set; } = new iGPenStyle();
        public iGPenStyle HorizontalLastRow { get; private set; } = new iGPenStyle();
    }

    public class iGTreeLines
    {
        public bool Visible { get; set; } = true;
        public Color Color { get; set; } = Color.Gray;
    }

    public class iGGroupBox
    {
        private readonly iGrid grid;
        private bool visible;
        internal iGGroupBox(iGrid g) { grid = g; }
        public bool Visible { get { return visible; } set { visible = value; grid.Touch(); } }
        public Color ColHdrBorderColor { get; set; } = Color.Gray;
    }

    public class iGFrozenArea
    {
        public int ColCount { get; set; }
        public int RowCount { get; set; }
    }

    public class iGGroupObject
    {
        internal readonly List<object> keys = new List<object>();
        public void Add(string colKey) { keys.Add(colKey); }
        public void Add(int colIndex) { keys.Add(colIndex); }
        public int Count { get { return keys.Count; } }
    }

    public class iGSortObject
    {
        internal readonly List<KeyValuePair<object, bool>> keys = new List<KeyValuePair<object, bool>>();
        public void Clear() { keys.Clear(); }
        public void Add(int colIndex) { keys.Add(new KeyValuePair<object, bool>(colIndex, false)); }
        public void Add(string colKey, iGSortOrder order) { keys.Add(new KeyValuePair<object, bool>(colKey, order == iGSortOrder.Descending)); }
    }

    public class iGDefaultCol
    {
        public iGCellStyle CellStyle { get; set; } = new iGCellStyle();
        public iGColHdrStyle ColHdrStyle { get; set; } = new iGColHdrStyle();
    }

    public class iGDefaultRow
    {
        public int Height { get; set; } = 18;
    }

    public class iGScrollBar
    {
        private readonly iGrid grid;
        private bool hide;
        internal iGScrollBar(iGrid g) { grid = g; }
        /// <summary>
        /// The getter always reports Hide, whatever was set, and the setting is kept only in
        /// Hidden; the real control reports the visibility that was last set.
        /// </summary>
        public iGScrollBarVisibility Visibility { get { return iGScrollBarVisibility.Hide; } set { hide = value == iGScrollBarVisibility.Hide; grid.Touch(); } }
        internal bool Hidden { get { return hide; } }
    }

    public class iGSearchAsType
    {
        internal bool seek;
        /// <summary>
        /// The getter always reports Seek, whatever was set, and the setting is kept only in the
        /// seek field; the real control reports the mode that was last set.
        /// </summary>
        public iGSearchAsTypeMode Mode { get { return iGSearchAsTypeMode.Seek; } set { seek = value == iGSearchAsTypeMode.Seek; } }
    }

    public class iGGridUIStrings
    {
        public string SearchWindowLabelNext { get; set; }
        public string SearchWindowLabelPrev { get; set; }
    }
}
