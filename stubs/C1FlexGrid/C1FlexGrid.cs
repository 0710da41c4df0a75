// Stand-in for ComponentOne's C1FlexGrid, written from the callers in the parts (002, 003, 004,
// 005, 007, 008, 012): a WinForms control that keeps each cell's value, image and style, draws
// the fixed and scrollable cells, selects on click and edits a cell in place (text box, check
// box for Boolean cells, drop-down where a ComboList is set), then raises AfterEdit.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public class C1FlexGrid : Control, ISupportInitialize
    {
        private const int DefaultWidth = 60;
        private readonly RowCollection rows;
        private readonly ColumnCollection cols;
        private readonly HScrollBar hBar = new HScrollBar();
        private readonly VScrollBar vBar = new VScrollBar();
        private CellStyleCollection styles = new CellStyleCollection();
        private string columnInfo;
        private int row = -1, col = -1;
        private bool redraw = true;
        private Control editor;
        private int editRow, editCol;

        public C1FlexGrid()
        {
            rows = new RowCollection(this);
            cols = new ColumnCollection(this);
            rows.Count = 1; rows.Fixed = 1;
            cols.Count = 1; cols.Fixed = 1;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw |
                     ControlStyles.UserPaint | ControlStyles.Selectable, true);
            BackColor = SystemColors.Window;
            hBar.Dock = DockStyle.Bottom; vBar.Dock = DockStyle.Right;
            hBar.Visible = vBar.Visible = false;
            hBar.Scroll += (s, e) => { EndEdit(true); Invalidate(); };
            vBar.Scroll += (s, e) => { EndEdit(true); Invalidate(); };
            Controls.Add(hBar); Controls.Add(vBar);
            Tree = new GridTree();
        }

        public event RowColEventHandler AfterEdit;

        public RowCollection Rows { get { return rows; } }
        public ColumnCollection Cols { get { return cols; } }
        public GridTree Tree { get; private set; }
        public CellStyleCollection Styles { get { return styles; } set { styles = value ?? new CellStyleCollection(); } }
        public AllowSortingEnum AllowSorting { get; set; }
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowResizingEnum AllowResizing { get; set; }
        public SelectionModeEnum SelectionMode { get; set; }
        public bool ShowSort { get; set; }
        public bool AllowEditing { get; set; } = true;

        // "count,fixed,...": the designers give the number of columns and of fixed columns first.
        public string ColumnInfo
        {
            get { return columnInfo; }
            set
            {
                columnInfo = value;
                string[] p = (value ?? "").Split(',');
                int n;
                if (p.Length > 1 && int.TryParse(p[0], out n)) { cols.Count = n; if (int.TryParse(p[1], out n)) cols.Fixed = n; }
                // Then "Columns:1{Width:800;}" gives single columns their width.
                foreach (System.Text.RegularExpressions.Match m in System.Text.RegularExpressions.Regex.Matches(value ?? "", @"(\d+)\{[^}]*Width:(\d+)"))
                {
                    int c = int.Parse(m.Groups[1].Value);
                    if (c < cols.Count) cols[c].Width = int.Parse(m.Groups[2].Value);
                }
            }
        }

        public bool Redraw { get { return redraw; } set { redraw = value; if (value) Changed(); } }

        public int Row { get { return row; } set { EndEdit(true); row = value; ShowCell(row, -1); Repaint(); } }
        public int Col { get { return col; } set { EndEdit(true); col = value; ShowCell(-1, col); Repaint(); } }

        public void BeginInit() { redraw = false; }
        public void EndInit() { Redraw = true; }

        public void Clear() { Clear(ClearFlags.All); }

        // Wipes the values, images, cell styles and user data; the layout stays.
        public void Clear(ClearFlags flags)
        {
            EndEdit(false);
            foreach (Row r in rows.items) r.ClearCells();
            foreach (Column c in cols.items) c.UserData = null;
            Repaint();
        }

        public bool SetData(int row, int col, object value) { return SetData(row, col, value, true); }

        // With coerce, the value is converted to the cell's data type; one that does not convert is refused.
        public bool SetData(int row, int col, object value, bool coerce)
        {
            Type t = coerce ? DataTypeOf(row, col) : null;
            if (t != null && value != null && !t.IsInstanceOfType(value))
            {
                try { value = Convert.ChangeType(value, t); }
                catch (Exception) { return false; }
            }
            rows[row].SetValue(col, value);
            Repaint();
            return true;
        }

        // Nothing for an empty cell, or for no current cell (-1).
        public object GetData(int row, int col) { return row < 0 || row >= rows.Count ? null : rows[row].GetValue(col); }

        public void SetCellImage(int row, int col, Image image) { rows[row].SetImage(col, image); Repaint(); }

        public CellRange GetCellRange(int r1, int c1, int r2, int c2) { return new CellRange(this, r1, c1, r2, c2); }

        internal void Repaint() { if (redraw) { UpdateBars(); Invalidate(); } }

        internal void Changed()
        {
            if (row >= rows.Count) row = rows.Count - 1;
            if (col >= cols.Count) col = cols.Count - 1;
            // As the grid fills, its cursor goes to the first scrollable cell.
            if (row < 0 && rows.Count > FixedRows) row = FixedRows;
            if (col < 0 && cols.Count > FixedCols) col = FixedCols;
            if (redraw) { UpdateBars(); Invalidate(); }
        }

        // ---- layout ----

        private int RowH(int r)
        {
            Row x = rows[r];
            if (!x.Visible) return 0;
            if (x.Height >= 0) return x.Height;
            int h = Math.Max(Font.Height + 4, rows.MinSize);
            return rows.MaxSize > 0 ? Math.Min(h, rows.MaxSize) : h;
        }

        private int ColW(int c) { Column x = cols[c]; return !x.Visible ? 0 : x.Width >= 0 ? x.Width : DefaultWidth; }
        private int FixedRows { get { return Math.Min(rows.Fixed, rows.Count); } }
        private int FixedCols { get { return Math.Min(cols.Fixed, cols.Count); } }

        private int Sum(bool isRow, int from, int to)
        {
            int s = 0;
            for (int i = from; i < to; i++) s += isRow ? RowH(i) : ColW(i);
            return s;
        }

        private Rectangle DataArea
        {
            get
            {
                int w = ClientSize.Width - (On(vBar) ? vBar.Width : 0), h = ClientSize.Height - (On(hBar) ? hBar.Height : 0);
                int fw = Sum(false, 0, FixedCols), fh = Sum(true, 0, FixedRows);
                return new Rectangle(fw, fh, Math.Max(0, w - fw), Math.Max(0, h - fh));
            }
        }

        private int ScrollX { get { return On(hBar) ? hBar.Value : 0; } }
        private int ScrollY { get { return On(vBar) ? vBar.Value : 0; } }

        // Whether the bar is wanted; Visible reads False while the form is not shown yet.
        private static bool On(ScrollBar bar) { return bar.Tag != null; }

        // Position of a row (isRow) or column on screen, scrolled unless it is fixed.
        private int Pos(bool isRow, int i)
        {
            int nf = isRow ? FixedRows : FixedCols;
            if (i < nf) return Sum(isRow, 0, i);
            return Sum(isRow, 0, nf) + Sum(isRow, nf, i) - (isRow ? ScrollY : ScrollX);
        }

        private Rectangle CellRect(int r, int c) { return new Rectangle(Pos(false, c), Pos(true, r), ColW(c), RowH(r)); }

        private void UpdateBars()
        {
            for (int pass = 0; pass < 2; pass++)
            {
                Rectangle a = DataArea;
                int totalW = Sum(false, FixedCols, cols.Count), totalH = Sum(true, FixedRows, rows.Count);
                SetBar(hBar, totalW, a.Width);
                SetBar(vBar, totalH, a.Height);
            }
        }

        private static void SetBar(ScrollBar bar, int total, int page)
        {
            bool need = total > page && page > 0;
            if (On(bar) != need) { bar.Tag = need ? (object)true : null; bar.Visible = need; }
            if (!need) { bar.Value = 0; return; }
            bar.Minimum = 0; bar.Maximum = total; bar.LargeChange = page; bar.SmallChange = 20;
            if (bar.Value > total - page) bar.Value = total - page;
        }

        private void ShowCell(int r, int c)
        {
            if (!redraw) return;
            UpdateBars();
            Rectangle a = DataArea;
            if (r >= FixedRows && r < rows.Count && On(vBar))
                vBar.Value = Clamp(vBar, Scroll(Sum(true, FixedRows, r), RowH(r), a.Height, vBar.Value));
            if (c >= FixedCols && c < cols.Count && On(hBar))
                hBar.Value = Clamp(hBar, Scroll(Sum(false, FixedCols, c), ColW(c), a.Width, hBar.Value));
        }

        private static int Scroll(int start, int size, int page, int cur)
        {
            if (start < cur) return start;
            if (start + size > cur + page) return start + size - page;
            return cur;
        }

        private static int Clamp(ScrollBar b, int v) { return Math.Max(0, Math.Min(v, b.Maximum - b.LargeChange + 1)); }

        protected override void OnLayout(LayoutEventArgs e) { base.OnLayout(e); UpdateBars(); }

        // ---- drawing ----

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.Clear(BackColor);
            Rectangle a = DataArea;
            int fr = FixedRows, fc = FixedCols;
            // Scrollable cells first, then the fixed bands over them.
            PaintBlock(g, fr, rows.Count, fc, cols.Count, a);
            PaintBlock(g, 0, fr, fc, cols.Count, new Rectangle(a.X, 0, a.Width, a.Y));
            PaintBlock(g, fr, rows.Count, 0, fc, new Rectangle(0, a.Y, a.X, a.Height));
            PaintBlock(g, 0, fr, 0, fc, new Rectangle(0, 0, a.X, a.Y));
            g.ResetClip();
        }

        private void PaintBlock(Graphics g, int r0, int r1, int c0, int c1, Rectangle clip)
        {
            if (clip.Width <= 0 || clip.Height <= 0) return;
            g.SetClip(clip);
            for (int r = r0; r < r1; r++)
            {
                if (RowH(r) == 0) continue;
                for (int c = c0; c < c1; c++)
                {
                    Rectangle rc = CellRect(r, c);
                    if (rc.Width > 0 && rc.IntersectsWith(clip)) PaintCell(g, r, c, rc);
                }
            }
        }

        private void PaintCell(Graphics g, int r, int c, Rectangle rc)
        {
            bool isFixed = r < FixedRows || c < FixedCols;
            bool selected = !isFixed && c == col && (r == row || SelectionMode == SelectionModeEnum.Column);
            CellStyle cs = rows[r].GetStyle(c), rs = rows[r].Style;
            Color back = isFixed ? SystemColors.Control : selected ? SystemColors.Highlight
                : cs != null && !cs.BackColor.IsEmpty ? cs.BackColor : rs != null && !rs.BackColor.IsEmpty ? rs.BackColor : BackColor;
            Color fore = isFixed ? SystemColors.ControlText : selected ? SystemColors.HighlightText : ForeColor;
            using (Brush b = new SolidBrush(back)) g.FillRectangle(b, rc);

            object v = rows[r].GetValue(c);
            Image img = rows[r].GetImage(c);
            if (img != null)
            {
                float k = Math.Min(1f, Math.Min((float)(rc.Width - 2) / img.Width, (float)(rc.Height - 2) / img.Height));
                int w = (int)(img.Width * k), h = (int)(img.Height * k);
                g.DrawImage(img, rc.X + (rc.Width - w) / 2, rc.Y + (rc.Height - h) / 2, w, h);
            }
            if (!isFixed && DataTypeOf(r, c) == typeof(bool))
            {
                int s = Math.Min(13, Math.Min(rc.Width, rc.Height) - 2);
                ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - s) / 2, rc.Y + (rc.Height - s) / 2, s, s,
                    ToBool(v) ? ButtonState.Checked | ButtonState.Flat : ButtonState.Flat);
            }
            else
            {
                string text = v == null && r == 0 && isFixed ? cols[c].Caption : Convert.ToString(v);
                if (!string.IsNullOrEmpty(text))
                {
                    TextAlignEnum al = isFixed && cols[c].TextAlignFixed.HasValue ? cols[c].TextAlignFixed.Value : cols[c].TextAlign;
                    TextFormatFlags f = TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix;
                    f |= al == TextAlignEnum.CenterCenter ? TextFormatFlags.HorizontalCenter : al == TextAlignEnum.RightCenter ? TextFormatFlags.Right : TextFormatFlags.Left;
                    Rectangle tr = Rectangle.Inflate(rc, -2, 0);
                    if (img != null) tr = new Rectangle(rc.X + 2, rc.Y + 1, rc.Width - 4, Font.Height + 2);
                    TextRenderer.DrawText(g, text, Font, tr, fore, f);
                }
            }
            using (Pen p = new Pen(isFixed ? SystemColors.ControlDark : Color.LightGray))
            {
                g.DrawLine(p, rc.Right - 1, rc.Y, rc.Right - 1, rc.Bottom - 1);
                g.DrawLine(p, rc.X, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
            }
        }

        private static bool ToBool(object v)
        {
            try { return v != null && Convert.ToBoolean(v); } catch (Exception) { return false; }
        }

        // ---- selection and editing ----

        private bool HitTest(Point p, out int r, out int c)
        {
            r = c = -1;
            for (int i = 0; i < rows.Count; i++) { int y = Pos(true, i), h = RowH(i); if (h > 0 && p.Y >= y && p.Y < y + h && (i < FixedRows || p.Y >= DataArea.Y)) { r = i; break; } }
            for (int i = 0; i < cols.Count; i++) { int x = Pos(false, i), w = ColW(i); if (w > 0 && p.X >= x && p.X < x + w && (i < FixedCols || p.X >= DataArea.X)) { c = i; break; } }
            return r >= 0 && c >= 0;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            EndEdit(true);
            Focus();
            int r, c;
            if (HitTest(e.Location, out r, out c))
            {
                // A click on the current cell edits it; any other click selects.
                bool current = r == row && c == col;
                if (c >= FixedCols) col = c;
                if (r >= FixedRows) row = r;
                Invalidate();
                if (e.Button == MouseButtons.Left && current) StartEdit(null);
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!On(vBar)) return;
            EndEdit(true);
            vBar.Value = Clamp(vBar, vBar.Value - e.Delta / 120 * 3 * (Font.Height + 4));
            Invalidate();
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && editor == null && !char.IsControl(e.KeyChar)) { StartEdit(e.KeyChar.ToString()); e.Handled = true; }
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (editor == null && (e.KeyCode == Keys.F2 || e.KeyCode == Keys.Enter)) StartEdit(null);
        }

        private bool CanEdit(int r, int c)
        {
            return AllowEditing && r >= FixedRows && c >= FixedCols && r < rows.Count && c < cols.Count
                && rows[r].AllowEditing && cols[c].AllowEditing && RowH(r) > 0 && ColW(c) > 0;
        }

        private Type DataTypeOf(int r, int c)
        {
            CellStyle s = rows[r].GetStyle(c);
            if (s != null && s.DataType != null) return s.DataType;
            if (rows[r].DataType != null) return rows[r].DataType;
            return c < cols.Count ? cols[c].DataType : null;
        }

        private string ComboListOf(int r, int c)
        {
            CellStyle s = rows[r].GetStyle(c);
            if (s != null && !string.IsNullOrEmpty(s.ComboList)) return s.ComboList;
            if (!string.IsNullOrEmpty(rows[r].ComboList)) return rows[r].ComboList;
            return cols[c].ComboList;
        }

        private void StartEdit(string typed)
        {
            int r = row, c = col;
            if (r < 0 || c < 0 || !CanEdit(r, c)) return;
            if (DataTypeOf(r, c) == typeof(bool))
            {
                SetData(r, c, !ToBool(GetData(r, c)));
                OnAfterEdit(new RowColEventArgs(r, c));
                return;
            }
            ShowCell(r, c);
            string list = ComboListOf(r, c);
            string text = typed ?? Convert.ToString(GetData(r, c));
            if (!string.IsNullOrEmpty(list))
            {
                // A list that starts with "|" also takes typed text.
                ComboBox cb = new ComboBox { DropDownStyle = list.StartsWith("|") ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList };
                foreach (string item in list.Split('|')) if (item.Length > 0) cb.Items.Add(item);
                if (cb.DropDownStyle == ComboBoxStyle.DropDown) cb.Text = text; else cb.SelectedItem = text;
                // Picking an entry from the list ends the edit.
                cb.SelectionChangeCommitted += (s, e) => BeginInvoke((MethodInvoker)(() => { if (editor == cb) EndEdit(true); }));
                editor = cb;
            }
            else editor = new TextBox { Text = text, BorderStyle = BorderStyle.None };
            editRow = r; editCol = c;
            Rectangle rc = CellRect(r, c);
            editor.Font = Font;
            editor.Bounds = new Rectangle(rc.X + 1, rc.Y + Math.Max(0, (rc.Height - editor.Height) / 2), rc.Width - 2, editor.Height);
            editor.KeyDown += EditorKeyDown;
            // Focus that moves into the editor's own text box (a drop-down's) keeps the edit open.
            Control ed = editor;
            editor.LostFocus += (s, e) => BeginInvoke((MethodInvoker)(() => { if (editor == ed && !ed.ContainsFocus) EndEdit(true); }));
            Controls.Add(editor);
            editor.BringToFront();
            editor.Focus();
            // Focusing selects the whole text: the cursor goes to its end, so the next key adds to it.
            TextBox tb = editor as TextBox;
            if (tb != null) tb.SelectionStart = tb.Text.Length;
            ComboBox ecb = editor as ComboBox;
            if (ecb != null && ecb.DropDownStyle == ComboBoxStyle.DropDown) ecb.Select(ecb.Text.Length, 0);
        }

        private void EditorKeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter) { EndEdit(true); e.Handled = true; }
            else if (e.KeyCode == Keys.Escape) { EndEdit(false); e.Handled = true; }
        }

        // Closes the editor; with commit the text goes into the cell and AfterEdit follows.
        internal void EndEdit(bool commit)
        {
            Control ed = editor;
            if (ed == null) return;
            editor = null;
            string text = ed.Text;
            Controls.Remove(ed);
            ed.Dispose();
            if (commit && editRow < rows.Count && editCol < cols.Count && SetData(editRow, editCol, text))
                OnAfterEdit(new RowColEventArgs(editRow, editCol));
            Invalidate();
        }

        protected virtual void OnAfterEdit(RowColEventArgs e)
        {
            row = e.Row; col = e.Col;
            if (AfterEdit != null) AfterEdit(this, e);
        }
    }
}
