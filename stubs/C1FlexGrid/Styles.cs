// Stand-in for ComponentOne's C1FlexGrid, written from the callers in the parts (002, 003, 004,
// 005, 007, 008, 012): cell styles, cell ranges, the AfterEdit arguments and the enums they name.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
    public enum ClearFlags { All }
    public enum AllowSortingEnum { None }
    public enum AllowDraggingEnum { None }
    public enum AllowResizingEnum { None, Both }
    public enum SelectionModeEnum { Cell, Column }
    public enum ImageAlignEnum { CenterCenter }

    // Horizontal position * 3 + vertical position, so CenterCenter is 4 (002 sets TextAlign = 4).
    public enum TextAlignEnum { LeftCenter = 1, CenterCenter = 4, RightCenter = 7 }

    public class CellStyle
    {
        internal CellStyle(string name) { Name = name; }
        public string Name { get; private set; }
        public Color BackColor { get; set; }
        // Choices for the in-place drop-down; "" gives a plain text box.
        public string ComboList { get; set; }
        // Boolean draws and edits the cell as a check box.
        public Type DataType { get; set; }
        public ImageAlignEnum ImageAlign { get; set; }
    }

    public class CellStyleCollection
    {
        private readonly Dictionary<string, CellStyle> styles = new Dictionary<string, CellStyle>();

        public CellStyleCollection() { }
        // The designers pass the vendor's style text; the stand-in draws with the control's font and colours.
        public CellStyleCollection(string styleText) { }

        // Returns the style of that name, made on first use (the callers add "String" on every refresh).
        public CellStyle Add(string name)
        {
            CellStyle s;
            if (!styles.TryGetValue(name, out s)) styles[name] = s = new CellStyle(name);
            return s;
        }
    }

    public class CellRange
    {
        private readonly C1FlexGrid grid;
        private readonly int r1, c1, r2, c2;

        internal CellRange(C1FlexGrid grid, int r1, int c1, int r2, int c2)
        {
            this.grid = grid;
            this.r1 = Math.Min(r1, r2); this.r2 = Math.Max(r1, r2);
            this.c1 = Math.Min(c1, c2); this.c2 = Math.Max(c1, c2);
        }

        // The style of the top left cell; setting it gives every cell of the range that style.
        public CellStyle Style
        {
            get { return grid.Rows[r1].GetStyle(c1); }
            set
            {
                for (int r = r1; r <= r2; r++)
                    for (int c = c1; c <= c2; c++) grid.Rows[r].SetStyle(c, value);
                grid.Repaint();
            }
        }
    }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; private set; }
        public int Col { get; private set; }
    }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);

    public class GridTree
    {
        // The outline column; the callers add no nodes, so it only is kept.
        public int Column { get; set; }
    }
}
