// Stand-in for ComponentOne C1.Win.C1FlexGrid (commercial, not to be had): the rows, columns, styles, ranges,
// enums and event arguments the program calls, written from its callers. The control itself is in C1FlexGrid.cs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// Holds a grid's rows, columns, cells, styles and tree settings, and sends changes back to the
    /// owning grid. Row and column Count, Insert and Remove first call FinishEditing and then
    /// SyncRows or SyncCols. Cells are created only when a value is written, and shrinking the
    /// column count trims every row's cell list to match. Unset style colors, fonts, alignment and
    /// trimming come from the parent style, ending at Normal, then the grid font or a system
    /// default, and style setters invalidate the grid. Style definitions are read from
    /// tab-separated Name{Key:Value;} text, where unknown keys and values that fail to convert are
    /// skipped. A tree node keeps its level and expanded flag on its row, and changing Expanded
    /// makes the grid apply the tree again.
    /// </summary>
    public enum AllowDraggingEnum { None }
    public enum AllowFreezingEnum { None, Both }
    public enum AllowResizingEnum { None, Columns }
    // MultiColumn: a header click raises the sort events; the program then sorts its data itself.
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn }
    public enum BorderStyleEnum { None, Flat }
    public enum CheckEnum { Unchecked, Checked, TSGrayed }
    public enum FocusRectEnum { None, Default }
    // MoveDown is the hosted DataGridView's own Enter key.
    public enum KeyActionEnum { None, MoveDown, MoveAcross }
    public enum SelectionModeEnum { Cell, CellRange, Row, RowRange, ListBox }
    [Flags] public enum SortFlags { AsDisplayed = 0, Ascending = 1, Descending = 2 }
    public enum TextAlignEnum { LeftCenter, CenterCenter, RightCenter }
    public enum TreeStyleFlags { None, ButtonBar, Complete }
    public enum VisualStyle { Custom }
    /// <summary>
    /// This stub gives ScrollFlags no members, so only the zero value exists, while the library's
    /// enum defines named scrolling options.
    /// </summary>
    [Flags] public enum ScrollFlags { }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);
    public delegate void RangeEventHandler(object sender, RangeEventArgs e);
    public delegate void SortColEventHandler(object sender, SortColEventArgs e);

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }

    public class RangeEventArgs : EventArgs
    {
        public RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
        public CellRange OldRange { get; }
        public CellRange NewRange { get; }
    }

    public class SortColEventArgs : EventArgs
    {
        public SortColEventArgs(int col, SortFlags order) { Col = col; Order = order; }
        public int Col { get; }
        public SortFlags Order { get; }
        public bool Cancel { get; set; }
    }

    public class KeyEditEventArgs : KeyEventArgs
    {
        public KeyEditEventArgs(Keys keyData) : base(keyData) { }
    }

    /// <summary>r1/c1..r2/c2, top-left first; (-1,-1) when there is no cursor.</summary>
    public struct CellRange
    {
        public int r1, c1, r2, c2;
        internal C1FlexGrid grid;
        internal CellRange(C1FlexGrid g, int row1, int col1, int row2, int col2)
        {
            grid = g; r1 = Math.Min(row1, row2); r2 = Math.Max(row1, row2); c1 = Math.Min(col1, col2); c2 = Math.Max(col1, col2);
        }
        public bool IsValid => grid != null && r1 >= 0 && c1 >= 0 && r2 < grid.Rows.Count && c2 < grid.Cols.Count;
        /// <summary>A new style, given to every cell of the range.</summary>
        public CellStyle StyleNew
        {
            get
            {
                var st = new CellStyle(grid.Styles, "");
                for (int r = r1; r <= r2; r++)
                    for (int c = c1; c <= c2; c++) grid.Rows[r].Cell(c, true).Style = st;
                grid.Invalidate();
                return st;
            }
        }
    }

    public class CellBorder
    {
        readonly CellStyle owner;
        internal BorderStyleEnum? style; internal Color? color;
        internal CellBorder(CellStyle o) { owner = o; }
        public BorderStyleEnum Style { get => style ?? owner.Parent?.Border.Style ?? BorderStyleEnum.Flat; set { style = value; owner.Changed(); } }
        public Color Color { get => color ?? owner.Parent?.Border.Color ?? SystemColors.ControlDark; set { color = value; owner.Changed(); } }
    }

    /// <summary>Unset values come from the parent style (Normal), and Normal's from the grid.</summary>
    public class CellStyle
    {
        internal readonly CellStyleCollection owner;
        readonly CellStyle basedOn;
        internal Color? back, fore; Font font; TextAlignEnum? align; StringTrimming? trim;
        internal CellStyle(CellStyleCollection o, string name, CellStyle parent = null) { owner = o; Name = name; basedOn = parent; Border = new CellBorder(this); Margins = new Margins(1, 1, 1, 1); }
        internal CellStyle Parent => basedOn ?? (owner == null || this == owner.Normal ? null : owner.Normal);
        internal void Changed() => owner?.Grid?.Invalidate();
        internal TextAlignEnum? AlignOrNull => align ?? Parent?.AlignOrNull;
        public string Name { get; }
        public Color BackColor { get => back ?? Parent?.BackColor ?? SystemColors.Window; set { back = value; Changed(); } }
        public Color ForeColor { get => fore ?? Parent?.ForeColor ?? SystemColors.WindowText; set { fore = value; Changed(); } }
        public Font Font { get => font ?? Parent?.Font ?? owner?.Grid?.Font ?? Control.DefaultFont; set { font = value; Changed(); } }
        public TextAlignEnum TextAlign { get => AlignOrNull ?? TextAlignEnum.LeftCenter; set { align = value; Changed(); } }
        public StringTrimming Trimming { get => trim ?? Parent?.Trimming ?? StringTrimming.None; set { trim = value; Changed(); } }
        public CellBorder Border { get; }
        public Margins Margins { get; }

        // One "Key:Value;" list of a style definition, e.g. "BackColor:Control;Border:Flat,1,ControlDark,Both;".
        internal void Parse(string def)
        {
            foreach (string item in def.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
            {
                int colon = item.IndexOf(':');
                if (colon < 0) continue;
                string key = item.Substring(0, colon).Trim(), val = item.Substring(colon + 1).Trim();
                try
                {
                    switch (key)
                    {
                        case "BackColor": back = ParseColor(val); break;
                        case "ForeColor": fore = ParseColor(val); break;
                        case "Font": font = (Font)new FontConverter().ConvertFromInvariantString(val); break;
                        case "TextAlign": if (Enum.TryParse(val, out TextAlignEnum a)) align = a; break;
                        case "Border":
                            string[] p = val.Split(',');
                            if (Enum.TryParse(p[0], out BorderStyleEnum b)) Border.style = b;
                            if (p.Length > 2) Border.color = ParseColor(p[2]);
                            break;
                    }
                }
                catch (Exception) { }
            }
        }
        internal static Color ParseColor(string s) => (Color)new ColorConverter().ConvertFromInvariantString(s.Trim());
    }

    public class CellStyleCollection
    {
        readonly Dictionary<string, CellStyle> map = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);
        internal C1FlexGrid Grid;
        internal CellStyleCollection()
        {
            foreach (var n in new[] { "Normal", "Fixed", "Highlight", "Focus", "Editor", "EmptyArea", "Frozen", "FilterEditor", "SelectedRowHeader" }) Add(n);
            Fixed.back = SystemColors.Control; Fixed.fore = SystemColors.ControlText;
            Highlight.back = SystemColors.Highlight; Highlight.fore = SystemColors.HighlightText;
        }
        /// <summary>Tab-separated "Name{Key:Value;...}" definitions, as designers write them.</summary>
        public CellStyleCollection(string definition) : this() { Parse(definition); }
        internal void Parse(string definition)
        {
            foreach (string part in (definition ?? "").Split('\t'))
            {
                int brace = part.IndexOf('{');
                if (brace <= 0 || !part.EndsWith("}")) continue;
                string name = part.Substring(0, brace).Trim();
                CellStyle st = this[name] ?? Add(name);
                st.Parse(part.Substring(brace + 1, part.Length - brace - 2));
            }
        }
        public CellStyle Normal => map["Normal"];
        public CellStyle Fixed => map["Fixed"];
        public CellStyle Highlight => map["Highlight"];
        public CellStyle Focus => map["Focus"];
        public CellStyle Editor => map["Editor"];
        public CellStyle EmptyArea => map["EmptyArea"];
        public CellStyle Frozen => map["Frozen"];
        public CellStyle FilterEditor => map["FilterEditor"];
        public CellStyle SelectedRowHeader => map["SelectedRowHeader"];
        public CellStyle this[string name] => map.TryGetValue(name, out CellStyle st) ? st : null;
        public CellStyle Add(string name) => map[name] = new CellStyle(this, name);
    }

    internal class Cell
    {
        public object Value; public CellStyle Style; public Image Image; public CheckEnum? Check;
    }

    public class Node
    {
        readonly Row row;
        internal Node(Row r) { row = r; }
        public int Level { get => row.level; set { row.level = value; row.grid.Invalidate(); } }
        /// <summary>Collapsing hides the rows below the node down to the next node of the same or a higher level.</summary>
        public bool Expanded { get => row.expanded; set { row.expanded = value; row.grid.ApplyTree(row.Index); } }
    }

    public class Row
    {
        internal readonly C1FlexGrid grid;
        internal List<Cell> cells = new List<Cell>();
        internal int index, level, height = -1;
        internal bool visible = true, expanded = true, isNode;
        internal TextAlignEnum? align;
        internal object DataItem;
        internal Row(C1FlexGrid g) { grid = g; }
        internal Cell Cell(int col, bool create)
        {
            if (col < cells.Count && cells[col] != null) return cells[col];
            if (!create) return null;
            while (cells.Count <= col) cells.Add(null);
            return cells[col] = new Cell();
        }
        public int Index => index;
        public object this[int col] { get => grid.GetData(index, col); set => grid.SetData(index, col, value); }
        public int Height { get => height < 0 ? grid.Rows.DefaultSize : height; set { height = value; grid.SyncRow(index); } }
        public bool Visible { get => visible; set { visible = value; grid.SyncRow(index); } }
        public bool Selected => grid.IsRowSelected(index);
        public Type DataType { get; set; }
        public string EditMask { get; set; }
        public object UserData { get; set; }
        public TextAlignEnum TextAlign { get => align ?? TextAlignEnum.LeftCenter; set { align = value; grid.Invalidate(); } }
        public bool IsNode { get => isNode; set { isNode = value; grid.Invalidate(); } }
        public Node Node => new Node(this);
    }

    public class Column
    {
        internal readonly C1FlexGrid grid;
        internal int index, width = -1;
        internal bool visible = true, allowResizing = true;
        internal string name, caption;
        internal TextAlignEnum? align, alignFixed;
        internal CellStyle styleFixed;
        internal Column(C1FlexGrid g) { grid = g; }
        public int Index => index;
        public int Width { get => width < 0 ? grid.Cols.DefaultSize : width; set { width = value; grid.SyncCol(index); } }
        public bool Visible { get => visible; set { visible = value; grid.SyncCol(index); } }
        public bool AllowResizing { get => allowResizing; set { allowResizing = value; grid.SyncCol(index); } }
        public bool AllowEditing { get; set; } = true;
        /// <summary>The text of the first fixed row.</summary>
        public string Caption
        {
            get => grid.Rows.Fixed > 0 ? Convert.ToString(grid[0, index]) : caption;
            set { caption = value; if (grid.Rows.Fixed > 0) grid[0, index] = value; }
        }
        public string ComboList { get; set; }
        public string EditMask { get; set; }
        public Type DataType { get; set; }
        public string Format { get; set; }
        public SortFlags Sort { get; set; }
        public CellStyle Style { get; set; }
        public CellStyle StyleFixedNew => styleFixed ?? (styleFixed = new CellStyle(grid.Styles, "", grid.Styles.Fixed));
        public TextAlignEnum TextAlign { get => align ?? TextAlignEnum.LeftCenter; set { align = value; grid.Invalidate(); } }
        public TextAlignEnum TextAlignFixed { get => alignFixed ?? TextAlign; set { alignFixed = value; grid.Invalidate(); } }
        public object UserData { get; set; }
    }

    public class RowCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal readonly List<Row> list = new List<Row>();
        int fixedCount, frozen, defaultSize = 18;
        internal RowCollection(C1FlexGrid g) { grid = g; }
        public Row this[int index] => list[index];
        public IEnumerator GetEnumerator() => list.GetEnumerator();
        public int Count
        {
            get => list.Count;
            set
            {
                grid.FinishEditing(true);
                if (value < list.Count) list.RemoveRange(value, list.Count - value);
                while (list.Count < value) list.Add(new Row(grid));
                if (fixedCount > value) fixedCount = value;
                grid.SyncRows();
            }
        }
        public int Fixed { get => fixedCount; set { fixedCount = value; if (Count < value) Count = value; else grid.SyncRows(); } }
        public int Frozen { get => frozen; set { frozen = value; grid.SyncRows(); } }
        public int DefaultSize { get => defaultSize; set { defaultSize = value; grid.SyncRows(); } }
        public Row Add() { Count++; return list[list.Count - 1]; }
        public Row Insert(int index) { grid.FinishEditing(true); var r = new Row(grid); list.Insert(index, r); grid.SyncRows(); return r; }
        public void Remove(int index) => RemoveRange(index, 1);
        public void RemoveRange(int index, int count) { grid.FinishEditing(true); list.RemoveRange(index, count); if (fixedCount > list.Count) fixedCount = list.Count; grid.SyncRows(); }
        public IList<Row> Selected => list.FindAll(r => r.Selected);
    }

    public class ColumnCollection : IEnumerable
    {
        readonly C1FlexGrid grid;
        internal readonly List<Column> list = new List<Column>();
        int fixedCount, frozen;
        internal int DefaultSize = 75;
        internal ColumnCollection(C1FlexGrid g) { grid = g; }
        public Column this[int index] => list[index];
        public Column this[string name] => list.Find(c => string.Equals(c.name, name, StringComparison.OrdinalIgnoreCase));
        public IEnumerator GetEnumerator() => list.GetEnumerator();
        public int Count
        {
            get => list.Count;
            set
            {
                grid.FinishEditing(true);
                if (value < list.Count)
                {
                    list.RemoveRange(value, list.Count - value);
                    foreach (Row r in grid.Rows.list) if (r.cells.Count > value) r.cells.RemoveRange(value, r.cells.Count - value);
                }
                while (list.Count < value) list.Add(new Column(grid));
                if (fixedCount > value) fixedCount = value;
                grid.SyncCols();
            }
        }
        public int Fixed { get => fixedCount; set { fixedCount = value; if (Count < value) Count = value; else grid.SyncCols(); } }
        public int Frozen { get => frozen; set { frozen = value; grid.SyncCols(); } }
    }

    public class GridTree
    {
        readonly C1FlexGrid grid;
        internal GridTree(C1FlexGrid g) { grid = g; }
        int column = -1; TreeStyleFlags style = TreeStyleFlags.Complete;
        public int Column { get => column; set { column = value; grid.Invalidate(); } }
        public TreeStyleFlags Style { get => style; set { style = value; grid.Invalidate(); } }
        public int Indent { get; set; } = 16;
        public Color LineColor { get; set; } = Color.Gray;
        public DashStyle LineStyle { get; set; } = DashStyle.Dot;
        public Image NodeImageCollapsed { get; set; }
        public Image NodeImageExpanded { get; set; }
    }
}

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
    public enum BorderStyleEnum { None, FixedSingle, Fixed3D, Flat }
}
