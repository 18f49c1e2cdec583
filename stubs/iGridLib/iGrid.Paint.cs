// Stands in for the commercial grid control EvteRio.Windows.iGridLib.iGrid: painting, mouse and
// keyboard handling, cell editing and the column header drop-down popup.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid
    {
        // ---- Painting
        protected override void OnPaint(PaintEventArgs pe)
        {
            Graphics g = pe.Graphics;
            g.TextRenderingHint = TextRenderingHint;
            paintPending = false;
            EnsureLayout();
            Rectangle client = ClientRectangle, area = CellsAreaBounds;
            using (var bg = new SolidBrush(BackColor)) g.FillRectangle(bg, client);
            if (DrawCustomBackground && CustomDrawBackground != null) CustomDrawBackground(this, new iGCustomDrawControlEventArgs(g, area));

            List<iGCol> vis = VisibleCols();
            List<iGRow> rows = VisibleRows();
            Dictionary<iGCol, int> xs = ColXs(vis);
            iGCol treeCol = TreeMode ? TreeColumn(vis) : null;

            // cells: the scrolling columns, then the frozen ones over them
            int frozen = Math.Min(FrozenArea.ColCount, vis.Count), frozenW = SpanWidth(vis, 0, frozen), y, n;
            for (int pass = 0; pass < 2; pass++)
            {
                g.SetClip(pass == 0 ? new Rectangle(area.Left + frozenW, area.Top, Math.Max(0, area.Width - frozenW), area.Height) : new Rectangle(area.Left, area.Top, frozenW, area.Height));
                y = FirstY; n = 0;
                foreach (iGRow r in rows)
                {
                    if (y + r.Height >= area.Top && y < area.Bottom) PaintRow(g, r, n, y, vis, xs, treeCol, pass == 0 ? vis.Count : frozen, n == rows.Count - 1);
                    y += r.Height; n++;
                }
            }
            g.ResetClip();

            // row header
            if (RowHeader.Visible)
            {
                g.SetClip(new Rectangle(area.Left - RowHdrW, area.Top, RowHdrW, area.Height));
                y = FirstY;
                foreach (iGRow r in rows)
                {
                    var rc = new Rectangle(area.Left - RowHdrW, y, RowHdrW, r.Height);
                    g.FillRectangle(SystemBrushes.Control, rc);
                    ControlPaint.DrawBorder3D(g, rc, Border3DStyle.Etched);
                    if (r == CurRow) using (var b = new SolidBrush(SystemColors.ControlText)) g.FillPolygon(b, new[] { new Point(rc.X + 6, rc.Y + rc.Height / 2 - 4), new Point(rc.X + 6, rc.Y + rc.Height / 2 + 4), new Point(rc.X + 11, rc.Y + rc.Height / 2) });
                    y += r.Height;
                }
                g.ResetClip();
            }

            // header rows: row 0 (the column texts) is the lowest
            if (Header.Visible)
            {
                int top = GetEffectiveBorderWidth() + GroupBoxH, hh = Header.Height, count = Header.Rows.count;
                for (int pass = 0; pass < 2; pass++)
                for (int hr = count - 1; hr >= 0; hr--)
                {
                    g.SetClip(pass == 0 ? new Rectangle(area.Left + frozenW, top, Math.Max(0, area.Width - frozenW), HeaderH) : new Rectangle(area.Left, top, frozenW, HeaderH));
                    int hy = top + (count - 1 - hr) * hh;
                    for (int i = 0; i < (pass == 0 ? vis.Count : frozen); i++)
                    {
                        iGColHdr h = vis[i].Hdr(hr);
                        int w = SpanWidth(vis, i, h.SpanCols);
                        PaintHeaderCell(g, vis[i], h, hr, new Rectangle(xs[vis[i]], hy, w, hh));
                        i += h.SpanCols - 1;
                    }
                }
                g.ResetClip();
                if (RowHdrW > 0) { var rc = new Rectangle(area.Left - RowHdrW, top, RowHdrW, HeaderH); g.FillRectangle(SystemBrushes.Control, rc); ControlPaint.DrawBorder3D(g, rc, Border3DStyle.Etched); }
            }

            // group box: the grouped columns' texts
            if (GroupBox.Visible)
            {
                int b = GetEffectiveBorderWidth(), x = b + 4;
                g.FillRectangle(SystemBrushes.ControlDark, new Rectangle(b, b, client.Width - 2 * b, GroupBoxHeight));
                foreach (object k in GroupObject.keys)
                {
                    iGCol c = k is int ? (((int)k) < Cols.Count ? Cols[(int)k] : null) : Cols.list.FirstOrDefault(cc => cc.Key == (string)k);
                    string t = c == null ? Convert.ToString(k) : c.Text ?? c.Key ?? "";
                    int w = TextRenderer.MeasureText(t, Font).Width + 8;
                    var rc = new Rectangle(x, b + 4, w, GroupBoxHeight - 8);
                    g.FillRectangle(SystemBrushes.Control, rc);
                    using (var p = new Pen(GroupBox.ColHdrBorderColor)) g.DrawRectangle(p, rc);
                    TextRenderer.DrawText(g, t, Font, rc, SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter);
                    x += w + 6;
                }
            }

            // border
            int bw = GetEffectiveBorderWidth();
            if (bw > 0)
            {
                if (borderStyle == iGBorderStyle.Raised || borderStyle == iGBorderStyle.Etched || borderStyle == iGBorderStyle.Custom3D)
                    ControlPaint.DrawBorder3D(g, client, borderStyle == iGBorderStyle.Raised ? Border3DStyle.Raised : Border3DStyle.Etched);
                else
                    using (var p = new Pen(BorderColor, bw) { Alignment = PenAlignment.Inset }) g.DrawRectangle(p, new Rectangle(0, 0, client.Width - 1, client.Height - 1));
            }
            if (vScroll.Visible && hScroll.Visible)
                g.FillRectangle(SystemBrushes.Control, new Rectangle(vScroll.Left, hScroll.Top, vScroll.Width, hScroll.Height));
            base.OnPaint(pe);
        }

        private void PaintRow(Graphics g, iGRow r, int n, int y, List<iGCol> vis, Dictionary<iGCol, int> xs, iGCol treeCol, int colCount, bool lastRow)
        {
            bool focused = Focused || (editor != null && editor.Focused);
            Color selBack = focused ? SelCellsBackColor : SelCellsBackColorNoFocus, selFore = focused ? SelCellsForeColor : SelCellsForeColorNoFocus;
            Color rowBack = (n % 2 == 0 ? BackColorEvenRows : BackColorOddRows);
            if (rowBack.IsEmpty) rowBack = BackColor;
            if (r.isGroup)
            {
                Rectangle rc = new Rectangle(CellsAreaBounds.Left, y, Math.Max(CellsAreaBounds.Width, vis.Sum(c => c.Width)), r.Height);
                bool sel = r == CurRow && !selBack.IsEmpty;
                using (var b = new SolidBrush(sel ? selBack : SystemColors.Control)) g.FillRectangle(b, rc);
                PaintTreeButton(g, r, rc);
                string t = (r.groupCol != null && !string.IsNullOrEmpty(r.groupCol.Text) ? r.groupCol.Text + ": " : "") + FormatValue(r.groupValue, r.groupCol == null ? null : new iGCell(r, r.groupCol).FormatString);
                var trc = new Rectangle(rc.X + TreeIndent(r) + 2, rc.Y, rc.Width - TreeIndent(r) - 2, rc.Height);
                using (var bold = new Font(Font, FontStyle.Bold)) TextRenderer.DrawText(g, t, bold, trc, sel ? selFore : SystemColors.ControlText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
                if (GridLines.Mode != iGGridLinesMode.None) using (var p = MakePen(GridLines.GroupRows)) g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right, rc.Bottom - 1);
                return;
            }
            for (int i = 0; i < colCount; i++)
            {
                iGCol c = vis[i];
                iGCell cell = new iGCell(r, c);
                int span = cell.SpanCols;
                Rectangle rc = new Rectangle(xs[c], y, SpanWidth(vis, i, span), r.Height);
                i += span - 1;
                bool sel = (r == CurRow && (c == curCol || RowMode)) && !selBack.IsEmpty;
                Color back = cell.BackColor;
                using (var b = new SolidBrush(sel ? selBack : back.IsEmpty ? rowBack : back)) g.FillRectangle(b, rc);
                Color fore = sel ? selFore : cell.ForeColor.IsEmpty ? ForeColor : cell.ForeColor;

                Rectangle content = rc;
                if (c == treeCol)
                {
                    PaintTreeButton(g, r, rc);
                    content = new Rectangle(rc.X + TreeIndent(r), rc.Y, Math.Max(0, rc.Width - TreeIndent(r)), rc.Height);
                }
                iGIndent ind = cell.ContentIndent;
                content = new Rectangle(content.X + ind.Left, content.Y + ind.Top, Math.Max(0, content.Width - ind.Left - ind.Right), Math.Max(0, content.Height - ind.Top - ind.Bottom));

                if ((cell.Get(s => s.customDrawFlags) ?? 0).HasFlag(iGCustomDrawFlags.Foreground))
                {
                    if (CustomDrawCellForeground != null) CustomDrawCellForeground(this, new iGCustomDrawCellEventArgs(r.Index, c.Index, g, content));
                }
                else
                {
                    if (cell.EffectiveType == iGCellType.Check)
                    {
                        CheckState st = cell.EffectiveCheckState;
                        var cb = new Rectangle(0, 0, 13, 13);
                        cb.Location = AlignRect(content, cb.Size, cell.Get(s => s.imageAlign) ?? iGContentAlignment.MiddleCenter);
                        ControlPaint.DrawCheckBox(g, cb, ButtonState.Flat | (st == CheckState.Checked ? ButtonState.Checked : st == CheckState.Indeterminate ? ButtonState.Checked | ButtonState.Inactive : ButtonState.Normal));
                        content = new Rectangle(cb.Right + 2, content.Y, Math.Max(0, content.Right - cb.Right - 2), content.Height);
                    }
                    ImageList il = cell.ImageList;
                    int ii = cell.ImageIndex;
                    if (il != null && ii >= 0 && ii < il.Images.Count)
                    {
                        iGContentAlignment ia = cell.Get(s => s.imageAlign) ?? iGContentAlignment.MiddleLeft;
                        Point ip = AlignRect(content, il.ImageSize, ia);
                        g.DrawImage(il.Images[ii], new Rectangle(ip, il.ImageSize));
                        if (ia == iGContentAlignment.MiddleLeft || ia == iGContentAlignment.TopLeft)
                            content = new Rectangle(ip.X + il.ImageSize.Width + 2, content.Y, Math.Max(0, content.Right - ip.X - il.ImageSize.Width - 2), content.Height);
                    }
                    string text = cell.EffectiveType == iGCellType.Check ? "" : cell.Text;
                    if (text.Length > 0 && (editor == null || editCell == null || editCell.row != r || editCell.col != c))
                        TextRenderer.DrawText(g, text, cell.Font, content, fore, AlignFlags(cell.TextAlign) | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix | TextFormatFlags.SingleLine);
                }
                if (GridLines.Mode == iGGridLinesMode.Both) using (var p = MakePen(GridLines.Vertical)) g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
                if (GridLines.Mode != iGGridLinesMode.None) using (var p = MakePen(lastRow ? GridLines.HorizontalLastRow : GridLines.Horizontal)) g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
            }
        }

        private void PaintTreeButton(Graphics g, iGRow r, Rectangle cell)
        {
            Rectangle b = TreeButtonRect(r, cell);
            if (TreeLines.Visible && r.Level > 0)
                using (var p = new Pen(TreeLines.Color) { DashStyle = DashStyle.Dot })
                    g.DrawLine(p, cell.X + (r.Level - 1) * TreeStep + 6, cell.Y + cell.Height / 2, b.X - 1, cell.Y + cell.Height / 2);
            if (r.TreeButton != iGTreeButtonState.Visible && r.TreeButton != iGTreeButtonState.VisibleCollapsed) return;
            g.FillRectangle(Brushes.White, b);
            using (var p = new Pen(Color.Gray)) g.DrawRectangle(p, b);
            g.DrawLine(Pens.Black, b.X + 2, b.Y + 4, b.X + 6, b.Y + 4);
            if (!r.Expanded) g.DrawLine(Pens.Black, b.X + 4, b.Y + 2, b.X + 4, b.Y + 6);
        }

        private void PaintHeaderCell(Graphics g, iGCol c, iGColHdr h, int hr, Rectangle rc)
        {
            iGColHdrStyle st = c.ColHdrStyle, def = DefaultCol.ColHdrStyle;
            Color back = !h.BackColor.IsEmpty ? h.BackColor : st != null && !st.backColor.IsEmpty ? st.backColor : def != null && !def.backColor.IsEmpty ? def.backColor : SystemColors.Control;
            using (var b = new SolidBrush(back)) g.FillRectangle(b, rc);
            ControlPaint.DrawBorder3D(g, rc, Border3DStyle.Etched, Border3DSide.Right | Border3DSide.Bottom);
            Rectangle trc = new Rectangle(rc.X + 3, rc.Y, rc.Width - 6, rc.Height);
            if (hr == 0 && h.DropDownControl != null)
            {
                var br = new Rectangle(rc.Right - ComboWidth - 1, rc.Y + 2, ComboWidth, rc.Height - 4);
                var e = new iGCustomDrawComboButtonEventArgs(0, c.Index, br, popupDropDown == h.DropDownControl && popup != null ? iGControlState.Pressed : 0, g);
                if (CustomDrawColHdrComboButton != null) CustomDrawColHdrComboButton(this, e);
                if (e.DoDefault) ControlPaint.DrawComboButton(g, br, popup != null && popupDropDown == h.DropDownControl ? ButtonState.Pushed : ButtonState.Normal);
                trc.Width -= ComboWidth + 2;
            }
            iGContentAlignment al = st != null && st.textAlign.HasValue ? st.textAlign.Value : def != null && def.textAlign.HasValue ? def.textAlign.Value : iGContentAlignment.MiddleLeft;
            bool wrap = (st != null && st.textFormatFlags.HasValue ? st.textFormatFlags.Value : def != null && def.textFormatFlags.HasValue ? def.textFormatFlags.Value : iGStringFormatFlags.NoWrap) == iGStringFormatFlags.WordWrap;
            TextRenderer.DrawText(g, Convert.ToString(h.Value, CultureInfo.CurrentCulture), Font, trc, SystemColors.ControlText,
                AlignFlags(al) | TextFormatFlags.NoPrefix | TextFormatFlags.EndEllipsis | (wrap ? TextFormatFlags.WordBreak : TextFormatFlags.SingleLine));
        }

        private static Pen MakePen(iGPenStyle s) { return new Pen(s.Color, Math.Max(1, s.Width)) { DashStyle = s.DashStyle }; }

        private static TextFormatFlags AlignFlags(iGContentAlignment a)
        {
            switch (a)
            {
                case iGContentAlignment.TopLeft: return TextFormatFlags.Top | TextFormatFlags.Left;
                case iGContentAlignment.TopRight: return TextFormatFlags.Top | TextFormatFlags.Right;
                case iGContentAlignment.MiddleCenter: return TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter;
                case iGContentAlignment.MiddleRight: return TextFormatFlags.VerticalCenter | TextFormatFlags.Right;
                default: return TextFormatFlags.VerticalCenter | TextFormatFlags.Left;
            }
        }
        private static Point AlignRect(Rectangle area, Size s, iGContentAlignment a)
        {
            int x = a == iGContentAlignment.MiddleCenter ? area.X + (area.Width - s.Width) / 2 : a == iGContentAlignment.MiddleRight || a == iGContentAlignment.TopRight ? area.Right - s.Width : area.X;
            int y = a == iGContentAlignment.TopLeft || a == iGContentAlignment.TopRight ? area.Y : area.Y + (area.Height - s.Height) / 2;
            return new Point(x, y);
        }

        // ---- Mouse
        private iGRow TreeButtonAt(Point p)
        {
            List<iGCol> vis = VisibleCols();
            iGCol tc = TreeMode ? TreeColumn(vis) : null;
            iGCell cell = CellAt(p);
            if (cell == null || (cell.col != tc && !cell.row.isGroup)) return null;
            iGRow r = cell.row;
            if (r.TreeButton != iGTreeButtonState.Visible && r.TreeButton != iGTreeButtonState.VisibleCollapsed) return null;
            Rectangle b = TreeButtonRect(r, CellBounds(r, r.isGroup ? null : tc));
            b.Inflate(3, 3);
            return b.Contains(p) ? r : null;
        }
        private iGColHdr ComboButtonAt(Point p)
        {
            if (!Header.Visible) return null;
            int top = GetEffectiveBorderWidth() + GroupBoxH + (Header.Rows.count - 1) * Header.Height;
            if (p.Y < top || p.Y >= top + Header.Height) return null;
            List<iGCol> vis = VisibleCols();
            Dictionary<iGCol, int> xs = ColXs(vis);
            foreach (iGCol c in vis)
                if (c.Hdr(0).DropDownControl != null && p.X >= xs[c] + c.Width - ComboWidth - 1 && p.X < xs[c] + c.Width) return c.Hdr(0);
            return null;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (editor != null) CommitEdit();
            if (!Focused) Focus();
            pending = null;
            iGColHdr hdr = ComboButtonAt(e.Location);
            if (hdr != null && e.Button == MouseButtons.Left)
            {
                bool same = popup != null && curColHdr == hdr;
                CancelEditColHdr();
                if (!same) RequestEditColHdr(0, hdr.ColIndex);
            }
            else
            {
                iGRow tb = e.Button == MouseButtons.Left ? TreeButtonAt(e.Location) : null;
                if (tb != null) { tb.Expanded = !tb.Expanded; Touch(); }
                else
                {
                    iGCell cell = CellAt(e.Location);
                    if (cell != null)
                    {
                        pendingEdit = cell.row == curRow && cell.col == curCol;
                        if (cell.row.isGroup || cell.Selectable == iGBool.True) SetCurCell(cell.row, cell.col);
                        if (e.Button == MouseButtons.Left) pending = cell;
                    }
                }
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            iGCell cell = CellAt(e.Location);
            if (cell != null && CellMouseUp != null) CellMouseUp(this, new iGCellMouseUpEventArgs(cell.RowIndex, cell.ColIndex, e.Location, e.Button));
            base.OnMouseUp(e);
        }

        // CellClick fires before Click, with CurCell / CurRow already on the clicked cell; a check
        // cell toggles after both, then a single-click-edit cell opens its editor.
        protected override void OnClick(EventArgs e)
        {
            iGCell cell = pending;
            pending = null;
            if (cell != null && cell.row.grid == this && CellClick != null) CellClick(this, new iGCellClickEventArgs(cell.RowIndex));
            base.OnClick(e);
            if (cell == null || cell.row.grid != this || cell.row.isGroup || !Editable(cell)) return;
            if (cell.EffectiveType == iGCellType.Check) ToggleCheck(cell);
            else if (cell.SingleClickEdit == iGBool.True) BeginEdit(cell, '\0');
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            iGCell cell = CellAt(PointToClient(MousePosition));
            if (cell != null && !cell.row.isGroup && cell.EffectiveType != iGCellType.Check && Editable(cell)) BeginEdit(cell, '\0');
            else if (cell != null && cell.row.isGroup) { cell.row.Expanded = !cell.row.Expanded; }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!vScroll.Visible) return;
            vScroll.Value = Math.Max(0, Math.Min(MaxV(), vScroll.Value - e.Delta / 120 * 3 * DefaultRow.Height));
            Invalidate();
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            string text = null;
            iGColHdr hdr = ComboButtonAt(e.Location);
            if (hdr != null)
            {
                var a = new iGRequestElemControlToolTipTextEventArgs(0, hdr.ColIndex);
                if (RequestColHdrElemControlToolTipText != null) RequestColHdrElemControlToolTipText(this, a);
                text = a.Text;
            }
            else
            {
                iGCell cell = CellAt(e.Location);
                if (cell != null && !cell.row.isGroup && RequestCellToolTipText != null)
                {
                    var a = new iGRequestCellToolTipTextEventArgs(cell.RowIndex, cell.ColIndex);
                    RequestCellToolTipText(this, a);
                    text = a.Text;
                }
            }
            if (text != toolTipText) { toolTipText = text; toolTip.SetToolTip(this, text); }
        }

        private bool Editable(iGCell cell) { return !ReadOnly && (cell.Get(s => s.readOnly) ?? iGBool.False) == iGBool.False; }

        private void ToggleCheck(iGCell cell)
        {
            object v = cell.Value;
            object nv;
            if (v is CheckState || (cell.TypeFlags & iGCellTypeFlags.ThreeState) != 0)
            {
                CheckState s = cell.EffectiveCheckState;
                nv = s == CheckState.Unchecked ? CheckState.Checked : s == CheckState.Checked && (cell.TypeFlags & iGCellTypeFlags.ThreeState) != 0 ? CheckState.Indeterminate : CheckState.Unchecked;
            }
            else nv = cell.EffectiveCheckState != CheckState.Checked;
            Commit(cell, Convert.ToString(nv, CultureInfo.CurrentCulture), nv);
        }

        // ---- Keyboard
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Home: case Keys.End: case Keys.PageUp: case Keys.PageDown: case Keys.Enter: return true;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled || editor != null) return;
            List<iGRow> rows = VisibleRows();
            List<iGCol> cols = VisibleCols();
            int ri = curRow == null ? -1 : rows.IndexOf(curRow), ci = curCol == null ? 0 : Math.Max(0, cols.IndexOf(curCol));
            if (rows.Count == 0 || cols.Count == 0) return;
            switch (e.KeyCode)
            {
                case Keys.Up: SetCurCell(rows[Math.Max(0, ri - 1)], cols[ci]); break;
                case Keys.Down: SetCurCell(rows[Math.Min(rows.Count - 1, ri + 1)], cols[ci]); break;
                // PageUp and PageDown move a fixed ten rows in this stub, whatever the height of
                // the visible area. The library moves by a page of visible rows.
                case Keys.PageUp: SetCurCell(rows[Math.Max(0, ri - 10)], cols[ci]); break;
                case Keys.PageDown: SetCurCell(rows[Math.Min(rows.Count - 1, ri + 10)], cols[ci]); break;
                case Keys.Left: if (ri >= 0) SetCurCell(rows[ri], cols[Math.Max(0, ci - 1)]); break;
                case Keys.Right: if (ri >= 0) SetCurCell(rows[ri], cols[Math.Min(cols.Count - 1, ci + 1)]); break;
                case Keys.Home: PerformAction(iGActions.HomeRow); break;
                case Keys.End: PerformAction(iGActions.EndRow); break;
                case Keys.F2: case Keys.Enter: RequestEditCurCell(); break;
                default: return;
            }
            e.Handled = true;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (e.Handled || editor != null || char.IsControl(e.KeyChar)) return;
            iGCell cell = CurCell;
            if (cell != null && !cell.row.isGroup && cell.EffectiveType == iGCellType.Check && e.KeyChar == ' ' && Editable(cell)) { ToggleCheck(cell); e.Handled = true; return; }
            if (cell != null && !cell.row.isGroup && cell.EffectiveType != iGCellType.Check && Editable(cell)) { BeginEdit(cell, e.KeyChar); e.Handled = true; return; }
            if (SearchAsType.seek && curCol != null)
            {
                // seek: the first row whose text in the current column starts with what was typed
                if ((DateTime.Now - seekTime).TotalSeconds > 1.5) seekText = "";
                seekTime = DateTime.Now;
                seekText += e.KeyChar;
                iGRow r = VisibleRows().FirstOrDefault(x => !x.isGroup && VisibleCols().Any(c => new iGCell(x, c).Text.StartsWith(seekText, StringComparison.CurrentCultureIgnoreCase)));
                if (r != null) SetCurCell(r, curCol);
                e.Handled = true;
            }
        }

        // ---- Editing
        public bool IsEditing { get { return editor != null; } }
        public void RequestEditCurCell() { iGCell c = CurCell; if (c != null && !c.row.isGroup && c.EffectiveType != iGCellType.Check && Editable(c)) BeginEdit(c, '\0'); }
        public void CommitEditCurCell() { if (editor != null) CommitEdit(); }

        private void BeginEdit(iGCell cell, char keyChar)
        {
            var re = new iGRequestEditEventArgs(cell.RowIndex, cell.ColIndex, keyChar, keyChar != '\0' ? keyChar.ToString() : cell.Text);
            if (RequestEdit != null) RequestEdit(this, re);
            ScrollIntoView(cell.row);
            Rectangle rc = cell.Bounds;
            iGDropDownList dd = cell.GetRef(s => s.dropDownControl);
            editCell = cell;
            if (dd != null)
            {
                var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Font = cell.Font };
                foreach (object o in dd.Items) cb.Items.Add(o);
                int idx = dd.Items.FindIndex(o => CompareValues(o, cell.Value) == 0);
                if (idx >= 0) cb.SelectedIndex = idx;
                cb.SelectionChangeCommitted += delegate { BeginInvoke(new MethodInvoker(CommitEdit)); };
                editor = cb;
            }
            else
            {
                var tb = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None, Font = cell.Font, Text = re.Text ?? "", Multiline = false };
                tb.TextAlign = cell.TextAlign == iGContentAlignment.MiddleRight || cell.TextAlign == iGContentAlignment.TopRight ? HorizontalAlignment.Right : cell.TextAlign == iGContentAlignment.MiddleCenter ? HorizontalAlignment.Center : HorizontalAlignment.Left;
                editor = tb;
            }
            editor.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Enter) { e.Handled = e.SuppressKeyPress = true; CommitEdit(); Focus(); }
                else if (e.KeyCode == Keys.Escape) { e.Handled = e.SuppressKeyPress = true; CancelEdit(); Focus(); }
            };
            editor.LostFocus += delegate { if (editor != null && !(editor is ComboBox && ((ComboBox)editor).DroppedDown)) CommitEdit(); };
            editor.Bounds = new Rectangle(rc.X + 1, rc.Y + (dd != null ? 0 : Math.Max(0, (rc.Height - editor.Height) / 2)), Math.Max(10, rc.Width - 2), dd != null ? rc.Height : editor.Height);
            Controls.Add(editor);
            editor.Focus();
            if (editor is TextBox && keyChar != '\0') ((TextBox)editor).SelectionStart = ((TextBox)editor).TextLength;
            else if (editor is TextBox) ((TextBox)editor).SelectAll();
            if (editor is ComboBox && dd.Items.Count > 0) ((ComboBox)editor).DroppedDown = true;
            Invalidate();
        }

        private void CommitEdit()
        {
            if (editor == null || committing) return;
            committing = true;
            try
            {
                iGCell cell = editCell;
                Control ed = editor;
                string text = ed.Text;
                object value = ed is ComboBox ? ((ComboBox)ed).SelectedItem : ParseText(text, cell);
                CloseEditor();
                if (cell.row.grid == this && !(ed is ComboBox && ((ComboBox)ed).SelectedIndex < 0)) Commit(cell, text, value);
            }
            finally { committing = false; }
        }

        // The commit path of every edit: BeforeCommitEdit may replace the new value, the cell takes it, then AfterCommitEdit.
        internal void Commit(iGCell cell, string text, object value)
        {
            var be = new iGBeforeCommitEditEventArgs(cell.RowIndex, cell.ColIndex, text, value);
            if (BeforeCommitEdit != null) BeforeCommitEdit(this, be);
            cell.Value = be.NewValue;
            if (AfterCommitEdit != null) AfterCommitEdit(this, new iGAfterCommitEditEventArgs());
        }

        private void CancelEdit() { if (editor != null && !committing) CloseEditor(); }
        private void CloseEditor()
        {
            Control ed = editor;
            editor = null; editCell = null;
            Controls.Remove(ed);
            ed.Dispose();
            Invalidate();
        }

        // The typed text becomes a value of the column's value type, or of the old value's numeric type, or stays text.
        private static object ParseText(string text, iGCell cell)
        {
            Type t = cell.GetRef(s => s.valueType);
            object old = cell.Value;
            if (t == null && old != null && IsNumber(old)) t = old.GetType();
            if (t == null || t == typeof(string) || t == typeof(object)) return text;
            try { return Convert.ChangeType(text, t, CultureInfo.CurrentCulture); } catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return text; }
        }

        // ---- Column header drop-down: a popup hosting the drop-down control's Control under the header cell
        public void RequestEditColHdr(int rowIndex, int colIndex)
        {
            CancelEditColHdr();
            iGColHdr hdr = Header.Cells[rowIndex, colIndex];
            IiGDropDownControl dd = hdr.DropDownControl;
            if (dd == null) return;
            curColHdr = hdr;
            dd.SetTextRenderingHint(TextRenderingHint);
            dd.OnShowing();
            Control c = dd.GetDropDownControl(this, Font, typeof(IiGDropDownControl));
            var f = new Form
            {
                FormBorderStyle = dd.Sizeable ? FormBorderStyle.SizableToolWindow : dd.CloseButton ? FormBorderStyle.FixedToolWindow : FormBorderStyle.None,
                ControlBox = dd.CloseButton, Text = dd.CloseButton ? dd.Text ?? "" : "",
                ShowInTaskbar = false, StartPosition = FormStartPosition.Manual, KeyPreview = true
            };
            c.Dock = DockStyle.Fill;
            f.Controls.Add(c);
            f.ClientSize = new Size(dd.Width, dd.Height);
            List<iGCol> vis = VisibleCols();
            int x = vis.Contains(Cols[colIndex]) ? ColXs(vis)[Cols[colIndex]] : 0;
            f.Location = PointToScreen(new Point(x, GetEffectiveBorderWidth() + GroupBoxH + HeaderH));
            f.Deactivate += delegate { if (HideDropDownOnDeactivate && popup == f) BeginInvoke(new MethodInvoker(CancelEditColHdr)); };
            f.FormClosing += delegate { f.Controls.Remove(c); if (popup == f) { popup = null; popupDropDown = null; dd.OnHide(); Invalidate(); } };
            popup = f; popupDropDown = dd;
            f.Show(FindForm());
            dd.OnShow();
            Invalidate();
        }

        public void CancelEditColHdr()
        {
            Form f = popup;
            if (f == null) return;
            f.Close();
            f.Dispose();
        }

        // Closes the drop-down after a change of the grid unless the drop-down asks to stay open.
        private void CheckDropDown() { if (popup != null && popupDropDown.HideColHdrDropDown) CancelEditColHdr(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { CancelEditColHdr(); toolTip.Dispose(); }
            base.Dispose(disposing);
        }
    }
}
