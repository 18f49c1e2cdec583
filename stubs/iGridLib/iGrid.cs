// Stands in for the commercial grid control EvteRio.Windows.iGridLib.iGrid: a WinForms control that
// holds columns, rows, cells and styles, paints them itself (header rows, row header, tree buttons,
// group rows, spans, check boxes, images) and edits cells through a text box or combo box it hosts.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid : Control, ISupportInitialize
    {
        internal static readonly iGIndent DefaultIndent = new iGIndent(2, 0, 2, 0);
        private const int TreeStep = 14, ComboWidth = 15, RowHdrWidth = 18, GroupBoxHeight = 26;

        private int updateCount;
        private iGRow curRow;
        private iGCol curCol;
        private iGCell pending;
        private bool pendingEdit;
        private Control editor;
        private iGCell editCell;
        private bool committing;
        private Form popup;
        private IiGDropDownControl popupDropDown;
        private iGColHdr curColHdr;
        private readonly VScrollBar vScroll = new VScrollBar();
        private readonly HScrollBar hScroll = new HScrollBar();
        private readonly ToolTip toolTip = new ToolTip();
        private string toolTipText;
        private string seekText = "";
        private DateTime seekTime;

        public iGrid()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable | ControlStyles.SupportsTransparentBackColor, true);
            Cols = new iGColCollection(this);
            Rows = new iGRowCollection(this);
            Cells = new iGCellCollection(this);
            Header = new iGHeader(this);
            RowHeader = new iGRowHeader(this);
            GridLines = new iGGridLines();
            TreeLines = new iGTreeLines();
            GroupBox = new iGGroupBox(this);
            FrozenArea = new iGFrozenArea();
            GroupObject = new iGGroupObject();
            SortObject = new iGSortObject();
            DefaultCol = new iGDefaultCol();
            DefaultRow = new iGDefaultRow();
            HScrollBar = new iGScrollBar(this);
            SearchAsType = new iGSearchAsType();
            UIStrings = new iGGridUIStrings();
            BackColor = SystemColors.Window;
            ForeColor = SystemColors.WindowText;
            vScroll.Visible = hScroll.Visible = false;
            vScroll.Scroll += delegate { Invalidate(); };
            hScroll.Scroll += delegate { Invalidate(); };
            Controls.Add(vScroll);
            Controls.Add(hScroll);
        }

        // ---- ISupportInitialize (the designers call these around their settings)
        public void BeginInit() { updateCount++; }
        public void EndInit() { EndUpdate(); }
        public void BeginUpdate() { updateCount++; }
        public void EndUpdate()
        {
            if (updateCount > 0) updateCount--;
            if (updateCount == 0) { CheckDropDown(); Touch(); }
        }

        // ---- Sub-objects and collections
        public iGColCollection Cols { get; private set; }
        public iGRowCollection Rows { get; private set; }
        public iGCellCollection Cells { get; private set; }
        public iGHeader Header { get; private set; }
        public iGRowHeader RowHeader { get; private set; }
        public iGGridLines GridLines { get; private set; }
        public iGTreeLines TreeLines { get; private set; }
        public iGGroupBox GroupBox { get; private set; }
        public iGFrozenArea FrozenArea { get; private set; }
        public iGGroupObject GroupObject { get; private set; }
        public iGSortObject SortObject { get; private set; }
        public iGDefaultCol DefaultCol { get; private set; }
        public iGDefaultRow DefaultRow { get; private set; }
        public iGScrollBar HScrollBar { get; private set; }
        public iGSearchAsType SearchAsType { get; private set; }
        public iGGridUIStrings UIStrings { get; private set; }
        public iGCol TreeCol { get; set; }

        // ---- Appearance
        public iGControlPaintAppearance Appearance { get; set; }
        private iGBorderStyle borderStyle = iGBorderStyle.Single;
        public iGBorderStyle BorderStyle { get { return borderStyle; } set { borderStyle = value; Touch(); } }
        public Color BorderColor { get; set; } = Color.Gray;
        public int BorderWidth { get; set; } = 1;
        public Color BackColorEvenRows { get; set; }
        public Color BackColorOddRows { get; set; }
        public Color SelCellsBackColor { get; set; } = SystemColors.Highlight;
        public Color SelCellsForeColor { get; set; } = SystemColors.HighlightText;
        public Color SelCellsBackColorNoFocus { get; set; } = SystemColors.Control;
        public Color SelCellsForeColorNoFocus { get; set; } = SystemColors.ControlText;
        public iGSelectionMode SelectionMode { get; set; }
        public bool RowMode { get; set; }
        public bool RowTextVisible { get; set; }
        public TextRenderingHint TextRenderingHint { get; set; }
        public bool DrawCustomBackground { get; set; }
        public bool AutoResizeCols { get; set; }

        // ---- Behaviour
        public bool SingleClickEdit { get; set; }
        public bool SortByLevels { get; set; }
        public bool ReadOnly { get; set; }
        public bool ProcessTab { get; set; } = true;
        public bool HideDropDownOnDeactivate { get; set; } = true;

        // ---- Events
        public event iGCellClickEventHandler CellClick;
        public event iGBeforeCommitEditEventHandler BeforeCommitEdit;
        public event iGAfterCommitEditEventHandler AfterCommitEdit;
        public event iGRequestCellToolTipTextEventHandler RequestCellToolTipText;
        public event iGColSetChangeEventHandler ColsAdded;
        public event iGColSetChangeEventHandler ColsRemoving;
        public event iGCellMouseUpEventHandler CellMouseUp;
        public event iGRequestEditEventHandler RequestEdit;
        public event iGCustomDrawCellEventHandler CustomDrawCellForeground;
        public event iGCustomDrawControlEventHandler CustomDrawBackground;
        public event iGCustomDrawComboButtonEventHandler CustomDrawColHdrComboButton;
        public event iGRequestElemControlToolTipTextEventHandler RequestColHdrElemControlToolTipText;

        // ---- Current cell
        public iGCell CurCell { get { return curRow != null && curCol != null && curRow.grid == this ? new iGCell(curRow, curCol) : null; } }
        public iGRow CurRow { get { return curRow != null && curRow.grid == this ? curRow : null; } }
        public iGColHdr CurColHdr { get { return curColHdr; } }
        public void SetCurRow(int rowIndex)
        {
            iGCol c = curCol ?? VisibleCols().FirstOrDefault();
            SetCurCell(Rows[rowIndex], c);
        }
        public void SetCurCell(int rowIndex, int colIndex) { SetCurCell(Rows[rowIndex], Cols[colIndex]); }
        internal void SetCurCell(iGRow r, iGCol c)
        {
            curRow = r; curCol = c;
            if (r != null) ScrollIntoView(r);
            Invalidate();
        }
        public void PerformAction(iGActions action)
        {
            List<iGRow> vis = VisibleRows();
            if (vis.Count > 0) SetCurCell(action == iGActions.HomeRow ? vis[0] : vis[vis.Count - 1], curCol ?? VisibleCols().FirstOrDefault());
        }

        // ---- Sizes
        public int GetEffectiveBorderWidth() { return borderStyle == iGBorderStyle.None ? 0 : Math.Max(1, BorderWidth); }
        /// <summary>
        /// Both arguments are ignored in this stub, which returns the font height plus 4, whereas
        /// iGrid measures the text and images in the cells when these arguments ask for them.
        /// </summary>
        public int GetPreferredRowHeight(bool includeText, bool includeImages) { return Font.Height + 4; }
        public Rectangle CellsAreaBounds
        {
            get
            {
                int b = GetEffectiveBorderWidth(), top = b + GroupBoxH + HeaderH, left = b + RowHdrW;
                int w = ClientSize.Width - left - b - (vScroll.Visible ? vScroll.Width : 0);
                int h = ClientSize.Height - top - b - (hScroll.Visible ? hScroll.Height : 0);
                return new Rectangle(left, top, Math.Max(0, w), Math.Max(0, h));
            }
        }
        private int GroupBoxH { get { return GroupBox.Visible ? GroupBoxHeight : 0; } }
        private int HeaderH { get { return Header.Visible ? Header.Height * Header.Rows.count : 0; } }
        private int RowHdrW { get { return RowHeader.Visible ? RowHdrWidth : 0; } }

        // ---- Internal notifications from the model
        private bool layoutDirty = true;
        private bool paintPending;
        internal void Touch() { layoutDirty = true; if (updateCount == 0 && IsHandleCreated && !paintPending) { paintPending = true; Invalidate(); } }
        private void EnsureLayout() { if (layoutDirty) { layoutDirty = false; UpdateScrollBars(); } }
        internal void OnColsAdded(int first, int count)
        {
            if (ColsAdded != null) ColsAdded(this, new iGColSetChangeEventArgs(first, count));
            ColsChanged();
        }
        internal void OnColsRemoving(int first, int count)
        {
            CancelEdit();
            if (ColsRemoving != null) ColsRemoving(this, new iGColSetChangeEventArgs(first, count));
            for (int i = first; i < first + count; i++) if (Cols.list[i] == curCol) curCol = null;
        }
        internal void ColsChanged()
        {
            foreach (iGRow r in Rows.list) foreach (iGCol c in r.data.Keys.ToArray()) if (!Cols.list.Contains(c)) r.data.Remove(c);
            Touch();
        }
        internal void RowRemoving(iGRow r)
        {
            if (editCell != null && editCell.row == r) CancelEdit();
            if (curRow == r) curRow = null;
        }

        // ---- Text of a value after a format string
        internal static string FormatValue(object value, string format)
        {
            if (value == null || value is DBNull) return "";
            if (!string.IsNullOrEmpty(format))
                try { return string.Format(CultureInfo.CurrentCulture, format, value); } catch (FormatException) { }
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        // ---- Grouping: data rows ordered by the group columns' values, a group row (Level = depth,
        // "" text, group value in Cells(-1)) before each run of equal values; data rows get Level = number of groups.
        public void Group()
        {
            CancelEdit();
            List<iGRow> data = Rows.list.Where(r => !r.isGroup).ToList();
            foreach (iGRow r in Rows.list) if (r.isGroup && r == curRow) curRow = null;
            Rows.list.Clear();
            List<iGCol> keys = GroupObject.keys.Select(k => k is int ? Cols[(int)k] : Cols[(string)k]).ToList();
            if (keys.Count == 0) { Rows.list.AddRange(data); foreach (iGRow r in data) r.Level = 0; Touch(); return; }
            List<iGRow> sorted = StableSort(data, (a, b) =>
            {
                foreach (iGCol k in keys) { int c = CompareValues(new iGCell(a, k).Value, new iGCell(b, k).Value); if (c != 0) return c; }
                return 0;
            });
            object[] last = null;
            foreach (iGRow r in sorted)
            {
                object[] vals = keys.Select(k => new iGCell(r, k).Value).ToArray();
                int start = 0;
                if (last != null) while (start < keys.Count && CompareValues(last[start], vals[start]) == 0) start++;
                for (int level = start; level < keys.Count; level++)
                {
                    iGRow g = new iGRow(this) { isGroup = true, groupValue = vals[level], groupCol = keys[level] };
                    g.Level = level;
                    g.TreeButton = iGTreeButtonState.Visible;
                    Rows.list.Add(g);
                }
                r.Level = keys.Count;
                Rows.list.Add(r);
                last = vals;
            }
            CheckDropDown();
            Touch();
        }

        // ---- Sorting by SortObject; with levels each row's children move with it and are sorted among themselves.
        public void Sort()
        {
            CancelEdit();
            var keys = SortObject.keys.Select(k => new KeyValuePair<iGCol, bool>(k.Key is int ? Cols[(int)k.Key] : Cols[(string)k.Key], k.Value)).ToList();
            Comparison<iGRow> cmp = (a, b) =>
            {
                foreach (var k in keys)
                {
                    int c = CompareValues(new iGCell(a, k.Key).Value, new iGCell(b, k.Key).Value);
                    if (c != 0) return k.Value ? -c : c;
                }
                return 0;
            };
            int pos = 0;
            List<iGRow> result = SortByLevels || Rows.list.Any(r => r.isGroup) ? SortLevel(Rows.list, ref pos, -1, cmp)
                : SortSiblings(Rows.list.Select(r => new KeyValuePair<iGRow, List<iGRow>>(r, new List<iGRow> { r })).ToList(), cmp);
            Rows.list.Clear();
            Rows.list.AddRange(result);
            Touch();
        }

        // Sorts the siblings that start at pos (all with Level > parentLevel), each carrying its subtree.
        private List<iGRow> SortLevel(List<iGRow> rows, ref int pos, int parentLevel, Comparison<iGRow> cmp)
        {
            var items = new List<KeyValuePair<iGRow, List<iGRow>>>();
            while (pos < rows.Count && rows[pos].Level > parentLevel)
            {
                iGRow r = rows[pos++];
                List<iGRow> sub = SortLevel(rows, ref pos, r.Level, cmp);
                sub.Insert(0, r);
                items.Add(new KeyValuePair<iGRow, List<iGRow>>(r, sub));
            }
            return SortSiblings(items, cmp);
        }

        // Rows that are not sortable keep their places; the others are sorted among the remaining places.
        private static List<iGRow> SortSiblings(List<KeyValuePair<iGRow, List<iGRow>>> items, Comparison<iGRow> cmp)
        {
            var movable = items.Where(x => x.Key.Sortable).ToList();
            List<KeyValuePair<iGRow, List<iGRow>>> sorted = StableSort(movable, (a, b) => cmp(a.Key, b.Key));
            int m = 0;
            var res = new List<iGRow>();
            foreach (var it in items) res.AddRange(it.Key.Sortable ? sorted[m++].Value : it.Value);
            return res;
        }

        private static List<T> StableSort<T>(List<T> list, Comparison<T> cmp)
        {
            return list.Select((x, i) => new KeyValuePair<T, int>(x, i)).OrderBy(x => x, Comparer<KeyValuePair<T, int>>.Create((a, b) => { int c = cmp(a.Key, b.Key); return c != 0 ? c : a.Value.CompareTo(b.Value); })).Select(x => x.Key).ToList();
        }

        // Numbers compare as numbers, everything else as text; empty values come first.
        internal static int CompareValues(object a, object b)
        {
            bool ea = a == null || a is DBNull, eb = b == null || b is DBNull;
            if (ea || eb) return ea == eb ? 0 : ea ? -1 : 1;
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b));
            if (a is DateTime && b is DateTime) return ((DateTime)a).CompareTo((DateTime)b);
            return string.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture), StringComparison.CurrentCulture);
        }
        private static bool IsNumber(object v)
        {
            return v is double || v is float || v is decimal || v is int || v is long || v is short || v is byte || v is uint || v is ulong || v is ushort || v is sbyte;
        }

        // ---- Layout helpers
        internal List<iGRow> VisibleRows()
        {
            var res = new List<iGRow>();
            var parents = new List<iGRow>();
            foreach (iGRow r in Rows.list)
            {
                while (parents.Count > 0 && parents[parents.Count - 1].Level >= r.Level) parents.RemoveAt(parents.Count - 1);
                if (r.Visible && parents.All(p => p.Expanded)) res.Add(r);
                parents.Add(r);
            }
            return res;
        }
        internal List<iGCol> VisibleCols()
        {
            var grouped = new HashSet<iGCol>(Rows.list.Where(r => r.isGroup).Select(r => r.groupCol));
            return Cols.list.Where(c => c.Visible && (!grouped.Contains(c) || c.ShowWhenGrouped)).ToList();
        }
        private bool TreeMode { get { return TreeCol != null || Rows.list.Any(r => r.Level > 0 || r.TreeButton != iGTreeButtonState.Absent); } }
        private iGCol TreeColumn(List<iGCol> vis) { return TreeCol != null && vis.Contains(TreeCol) ? TreeCol : vis.FirstOrDefault(); }

        // x of each visible column in client coordinates (frozen columns do not scroll).
        private Dictionary<iGCol, int> ColXs(List<iGCol> vis)
        {
            var xs = new Dictionary<iGCol, int>();
            int x = CellsAreaBounds.Left, frozen = Math.Min(FrozenArea.ColCount, vis.Count), off = hScroll.Visible ? hScroll.Value : 0;
            for (int i = 0; i < vis.Count; i++) { xs[vis[i]] = x - (i < frozen ? 0 : off); x += vis[i].Width; }
            return xs;
        }
        private int SpanWidth(List<iGCol> vis, int i, int span)
        {
            int w = 0;
            for (int j = i; j < vis.Count && j < i + span; j++) w += vis[j].Width;
            return w;
        }
        private int FirstY { get { return CellsAreaBounds.Top - (vScroll.Visible ? vScroll.Value : 0); } }

        internal Rectangle CellBounds(iGRow row, iGCol col)
        {
            EnsureLayout();
            List<iGCol> vis = VisibleCols();
            int y = FirstY;
            foreach (iGRow r in VisibleRows())
            {
                if (r == row)
                {
                    if (col == null || !vis.Contains(col)) return new Rectangle(CellsAreaBounds.Left, y, vis.Sum(c => c.Width), r.Height);
                    int i = vis.IndexOf(col);
                    return new Rectangle(ColXs(vis)[col], y, SpanWidth(vis, i, new iGCell(r, col).SpanCols), r.Height);
                }
                y += r.Height;
            }
            return Rectangle.Empty;
        }

        // The cell under a point: a span's first cell; null outside the cells.
        internal iGCell CellAt(Point p)
        {
            EnsureLayout();
            if (!CellsAreaBounds.Contains(p)) return null;
            List<iGCol> vis = VisibleCols();
            Dictionary<iGCol, int> xs = ColXs(vis);
            int y = FirstY;
            foreach (iGRow r in VisibleRows())
            {
                if (p.Y >= y && p.Y < y + r.Height)
                {
                    if (r.isGroup) return new iGCell(r, vis.FirstOrDefault());
                    for (int i = 0; i < vis.Count; i++)
                    {
                        int span = new iGCell(r, vis[i]).SpanCols, w = SpanWidth(vis, i, span);
                        if (p.X >= xs[vis[i]] && p.X < xs[vis[i]] + w) return new iGCell(r, vis[i]);
                        i += span - 1;
                    }
                    return null;
                }
                y += r.Height;
            }
            return null;
        }

        private Rectangle TreeButtonRect(iGRow r, Rectangle cell)
        {
            return new Rectangle(cell.X + r.Level * TreeStep + 2, cell.Y + (cell.Height - 9) / 2, 9, 9);
        }
        private int TreeIndent(iGRow r) { return r.Level * TreeStep + (r.TreeButton != iGTreeButtonState.Absent ? TreeStep : 0); }

        private void ScrollIntoView(iGRow row)
        {
            EnsureLayout();
            if (!vScroll.Visible) return;
            int y = 0;
            foreach (iGRow r in VisibleRows())
            {
                if (r == row)
                {
                    int h = CellsAreaBounds.Height;
                    if (y < vScroll.Value) vScroll.Value = y;
                    else if (y + r.Height > vScroll.Value + h) vScroll.Value = Math.Min(MaxV(), y + r.Height - h);
                    return;
                }
                y += r.Height;
            }
        }
        private int MaxV() { return Math.Max(0, vScroll.Maximum - vScroll.LargeChange + 1); }

        private void UpdateScrollBars()
        {
            if (AutoResizeCols)
            {
                List<iGCol> sizable = VisibleCols().Where(c => c.AllowSizing).ToList();
                int extra = ClientSize.Width - 2 * GetEffectiveBorderWidth() - RowHdrW - (vScroll.Visible ? vScroll.Width : 0) - VisibleCols().Sum(c => c.Width);
                if (sizable.Count > 0) foreach (iGCol c in sizable) { int w = Math.Max(10, c.Width + extra / sizable.Count); if (w != c.Width) c.Width = w; }
                layoutDirty = false;
            }
            int b = GetEffectiveBorderWidth();
            int contentH = VisibleRows().Sum(r => r.Height), contentW = VisibleCols().Sum(c => c.Width);
            int availH = ClientSize.Height - 2 * b - GroupBoxH - HeaderH, availW = ClientSize.Width - 2 * b - RowHdrW;
            bool v = contentH > availH;
            bool h = !HScrollBar.Hidden && contentW > availW - (v ? vScroll.Width : 0);
            if (h && !v) v = contentH > availH - hScroll.Height;
            vScroll.Visible = v; hScroll.Visible = h;
            vScroll.SetBounds(ClientSize.Width - b - vScroll.Width, b, vScroll.Width, ClientSize.Height - 2 * b - (h ? hScroll.Height : 0));
            hScroll.SetBounds(b, ClientSize.Height - b - hScroll.Height, ClientSize.Width - 2 * b - (v ? vScroll.Width : 0), hScroll.Height);
            Rectangle area = CellsAreaBounds;
            vScroll.Maximum = Math.Max(0, contentH - 1); vScroll.LargeChange = Math.Max(1, area.Height); vScroll.SmallChange = DefaultRow.Height;
            hScroll.Maximum = Math.Max(0, contentW - 1); hScroll.LargeChange = Math.Max(1, area.Width); hScroll.SmallChange = 20;
            if (!v) vScroll.Value = 0; else if (vScroll.Value > MaxV()) vScroll.Value = MaxV();
            if (!h) hScroll.Value = 0; else if (hScroll.Value > Math.Max(0, hScroll.Maximum - hScroll.LargeChange + 1)) hScroll.Value = Math.Max(0, hScroll.Maximum - hScroll.LargeChange + 1);
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); Touch(); }
        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }
    }
}
