// Stand-in for the AxMSHierarchicalFlexGridLib.AxMSHFlexGrid ActiveX grid, which is not to be had here.
// A plain WinForms control written from 004_CADDraw's callers: it stores a table of strings, draws
// it with fixed rows and columns, and scrolls it. Sizes and positions are in twips (15 to a pixel),
// as the callers divide by 15.
namespace AxMSHierarchicalFlexGridLib
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    public class AxMSHFlexGrid : Control, ISupportInitialize
    {
        const int Twips = 15;
        readonly List<List<string>> cells = new List<List<string>>();
        readonly List<int> rowHeights = new List<int>();
        readonly List<int> colWidths = new List<int>();
        readonly VScrollBar vScroll = new VScrollBar();
        readonly HScrollBar hScroll = new HScrollBar();
        int fixedRows = 1, fixedCols = 1, topRow = 1, leftCol = 1;

        public AxMSHFlexGrid()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            BackColor = SystemColors.Window;
            vScroll.Dock = DockStyle.Right;
            hScroll.Dock = DockStyle.Bottom;
            vScroll.ValueChanged += (s, e) => { TopRow = fixedRows + vScroll.Value; };
            hScroll.ValueChanged += (s, e) => { LeftCol = fixedCols + hScroll.Value; };
            Controls.Add(vScroll);
            Controls.Add(hScroll);
            Rows = 2;
            Cols = 2;
        }

        public event EventHandler Scroll;

        public ContainerControl ContainingControl { get; set; }
        public object DataSource { get; set; }
        public AxHost.State OcxState { get; set; }
        public Color CellBackColor { get { return BackColor; } }

        public int Rows
        {
            get { return cells.Count; }
            set
            {
                while (cells.Count > value) { cells.RemoveAt(cells.Count - 1); rowHeights.RemoveAt(rowHeights.Count - 1); }
                while (cells.Count < value) { cells.Add(NewRow()); rowHeights.Add(240); }
                UpdateScroll();
            }
        }

        public int Cols
        {
            get { return colWidths.Count; }
            set
            {
                while (colWidths.Count > value) { colWidths.RemoveAt(colWidths.Count - 1); foreach (var r in cells) r.RemoveAt(r.Count - 1); }
                while (colWidths.Count < value) { colWidths.Add(960); foreach (var r in cells) r.Add(""); }
                UpdateScroll();
            }
        }

        public int FixedRows { get { return fixedRows; } set { fixedRows = value; UpdateScroll(); } }
        public int FixedCols { get { return fixedCols; } set { fixedCols = value; UpdateScroll(); } }

        public int TopRow
        {
            get { return topRow; }
            set { SetFirst(ref topRow, value, fixedRows, Rows, vScroll); }
        }

        public int LeftCol
        {
            get { return leftCol; }
            set { SetFirst(ref leftCol, value, fixedCols, Cols, hScroll); }
        }

        public void Clear()
        {
            foreach (var r in cells) for (int c = 0; c < r.Count; c++) r[c] = "";
            Invalidate();
        }

        public string get_TextMatrix(int row, int col) { return cells[row][col]; }
        public void set_TextMatrix(int row, int col, string value) { cells[row][col] = value ?? ""; Invalidate(); }
        public int get_ColWidth(int col) { return colWidths[col]; }
        public void set_ColWidth(int col, int width) { colWidths[col] = width; Invalidate(); }
        public int get_RowHeight(int row) { return rowHeights[row]; }
        public void set_RowHeight(int row, int height) { rowHeights[row] = height; Invalidate(); }

        /// <summary>Left edge of a column in twips from the grid's left, after horizontal scrolling.</summary>
        public int get_ColPos(int col) { return Pos(colWidths, col, fixedCols, leftCol); }

        /// <summary>Top edge of a row in twips from the grid's top, after vertical scrolling.</summary>
        public int get_RowPos(int row) { return Pos(rowHeights, row, fixedRows, topRow); }

        /// <summary>Adds a row at the end; the tab-separated item fills its first cells.</summary>
        public void AddItem(string item, object index = null)
        {
            Rows = Rows + 1;
            string[] parts = (item ?? "").Split('\t');
            for (int c = 0; c < parts.Length && c < Cols; c++) cells[Rows - 1][c] = parts[c];
            Invalidate();
        }

        public void BeginInit() { }
        public void EndInit() { }

        List<string> NewRow()
        {
            var r = new List<string>();
            for (int c = 0; c < colWidths.Count; c++) r.Add("");
            return r;
        }

        static int Pos(List<int> sizes, int index, int fixedCount, int first)
        {
            int pos = 0;
            for (int i = 0; i < index && i < sizes.Count; i++)
                if (i < fixedCount || i >= first) pos += sizes[i];
            return pos;
        }

        void SetFirst(ref int first, int value, int fixedCount, int count, ScrollBar bar)
        {
            value = Math.Max(fixedCount, Math.Min(value, count - 1));
            if (value == first) return;
            first = value;
            if (bar.Value != value - fixedCount) bar.Value = value - fixedCount;
            Invalidate();
            if (Scroll != null) Scroll(this, EventArgs.Empty);
        }

        void UpdateScroll()
        {
            vScroll.Maximum = Math.Max(0, Rows - 1 - fixedRows);
            hScroll.Maximum = Math.Max(0, Cols - 1 - fixedCols);
            vScroll.LargeChange = hScroll.LargeChange = 1;
            if (topRow < fixedRows || topRow >= Rows) topRow = fixedRows;
            if (leftCol < fixedCols || leftCol >= Cols) leftCol = fixedCols;
            Invalidate();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            TopRow = topRow - Math.Sign(e.Delta);
            base.OnMouseWheel(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            g.Clear(SystemColors.AppWorkspace);
            using (var back = new SolidBrush(BackColor))
            {
                int y = 0;
                for (int r = 0; r < Rows && y <= Height; r++)
                {
                    if (r >= fixedRows && r < topRow) continue;
                    int h = rowHeights[r] / Twips, x = 0;
                    for (int c = 0; c < Cols; c++)
                    {
                        if (c >= fixedCols && c < leftCol) continue;
                        int w = colWidths[c] / Twips;
                        if (w <= 0) continue;
                        var rect = new Rectangle(x, y, w, h);
                        bool isFixed = r < fixedRows || c < fixedCols;
                        g.FillRectangle(isFixed ? SystemBrushes.Control : back, rect);
                        g.DrawRectangle(SystemPens.ControlDark, rect);
                        TextRenderer.DrawText(g, cells[r][c], Font, rect, ForeColor,
                            TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | (isFixed ? TextFormatFlags.HorizontalCenter : TextFormatFlags.Left));
                        x += w;
                    }
                    y += h;
                }
            }
        }
    }
}
