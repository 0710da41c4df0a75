// Stand-in for ComponentOne's C1FlexGrid, written from the callers in the parts: the rows and
// columns of the grid, with the cells' values, images and styles kept on each row.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
    public abstract class RowCol
    {
        internal C1FlexGrid grid;
        private bool visible = true;
        private CellStyle style;

        public object UserData { get; set; }
        public bool AllowEditing { get; set; } = true;
        public string ComboList { get; set; }
        public Type DataType { get; set; }
        public TextAlignEnum TextAlign { get; set; } = TextAlignEnum.LeftCenter;
        public bool Visible { get { return visible; } set { visible = value; grid.Repaint(); } }
        public abstract int Index { get; }

        // The row's or column's own style, made on first use.
        public CellStyle StyleNew { get { return style ?? (style = new CellStyle("")); } }
        internal CellStyle Style { get { return style; } }
    }

    public class Row : RowCol
    {
        private int height = -1;
        private readonly Dictionary<int, object> data = new Dictionary<int, object>();
        private readonly Dictionary<int, Image> images = new Dictionary<int, Image>();
        private readonly Dictionary<int, CellStyle> styles = new Dictionary<int, CellStyle>();

        internal Row(C1FlexGrid grid) { this.grid = grid; }

        public override int Index { get { return grid.Rows.IndexOf(this); } }

        // Pixels; -1 is the grid's default height and 0 hides the row.
        public int Height { get { return height; } set { height = value; grid.Repaint(); } }

        public object this[int col]
        {
            get { return grid.GetData(Index, col); }
            set { grid.SetData(Index, col, value); }
        }

        internal object GetValue(int col) { object v; return data.TryGetValue(col, out v) ? v : null; }
        internal void SetValue(int col, object v) { if (v == null) data.Remove(col); else data[col] = v; }
        internal Image GetImage(int col) { Image v; return images.TryGetValue(col, out v) ? v : null; }
        internal void SetImage(int col, Image v) { if (v == null) images.Remove(col); else images[col] = v; }
        internal CellStyle GetStyle(int col) { CellStyle v; return styles.TryGetValue(col, out v) ? v : null; }
        internal void SetStyle(int col, CellStyle v) { if (v == null) styles.Remove(col); else styles[col] = v; }
        internal void ClearCells() { data.Clear(); images.Clear(); styles.Clear(); UserData = null; }
    }

    public class Column : RowCol
    {
        private int width = -1;
        private string caption;

        internal Column(C1FlexGrid grid) { this.grid = grid; }

        public override int Index { get { return grid.Cols.IndexOf(this); } }
        // Pixels; -1 is the grid's default width.
        public int Width { get { return width; } set { width = value; grid.Repaint(); } }
        // Shown in the first fixed row when that cell holds no value.
        public string Caption { get { return caption; } set { caption = value; grid.Repaint(); } }
        public TextAlignEnum? TextAlignFixed { get; set; }
    }

    public abstract class RowColCollection<T> where T : RowCol
    {
        internal readonly List<T> items = new List<T>();
        internal readonly C1FlexGrid grid;
        private int fixedCount;

        internal RowColCollection(C1FlexGrid grid) { this.grid = grid; }
        internal abstract T Make();

        public int Count
        {
            get { return items.Count; }
            set
            {
                if (value < 0) throw new ArgumentOutOfRangeException("value");
                grid.EndEdit(false);
                while (items.Count < value) items.Add(Make());
                if (items.Count > value) items.RemoveRange(value, items.Count - value);
                grid.Changed();
            }
        }

        // The leading rows or columns that stay in place and take no edits.
        public int Fixed { get { return fixedCount; } set { fixedCount = value; grid.Changed(); } }

        public T this[int index] { get { return items[index]; } }
        internal int IndexOf(T item) { return items.IndexOf(item); }
    }

    public class RowCollection : RowColCollection<Row>
    {
        internal RowCollection(C1FlexGrid grid) : base(grid) { }
        internal override Row Make() { return new Row(grid); }

        public int MinSize { get; set; }
        public int MaxSize { get; set; }

        public Row Add() { return InsertNode(Count, 0); }

        // Puts a new row at index; the callers use it to append a row, so the outline level is not kept.
        public Row InsertNode(int index, int level)
        {
            grid.EndEdit(false);
            Row r = Make();
            items.Insert(index, r);
            grid.Changed();
            return r;
        }
    }

    public class ColumnCollection : RowColCollection<Column>
    {
        internal ColumnCollection(C1FlexGrid grid) : base(grid) { }
        internal override Column Make() { return new Column(grid); }
    }
}
