// Stand-in for ComponentOne C1.Win.C1FlexGrid (commercial, not to be had): the grid control with the members the
// program calls, written from its callers. It is a WinForms DataGridView in virtual mode: the grid keeps its own
// rows, columns and cells (fixed rows and columns are the first ones, as the program counts them) and the
// DataGridView scrolls, selects and shows them. Editing uses a TextBox or ComboBox laid over the cell.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using GridRow = C1.Win.C1FlexGrid.Row;

namespace C1.Win.C1FlexGrid
{
    /// <summary>
    /// The grid derives from DataGridView here, unlike C1FlexGrid, which is not a DataGridView.
    /// </summary>
    public class C1FlexGrid : DataGridView
    {
        readonly RowCollection rows;
        readonly ColumnCollection cols;
        readonly GridTree tree;
        CellStyleCollection styles;
        SelectionModeEnum selMode;
        KeyActionEnum keyTab = KeyActionEnum.MoveAcross;
        object dataSource;
        string columnInfo, styleInfo;
        bool noRedraw, explicitMove;
        int initDepth, mouseRow = -1, mouseCol = -1, editRow = -1, editCol = -1;
        Control editor;
        // Mouse drag on an edge: resizing a column, or moving the bottom of the frozen rows.
        enum Drag { None, ResizeCol, FreezeRow }
        Drag dragHot, dragOn; int dragCol;

        public C1FlexGrid()
        {
            rows = new RowCollection(this);
            cols = new ColumnCollection(this);
            tree = new GridTree(this);
            styles = new CellStyleCollection { Grid = this };
            VirtualMode = true;
            ReadOnly = true;
            EditMode = DataGridViewEditMode.EditProgrammatically;
            RowHeadersVisible = false;
            ColumnHeadersVisible = false;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AllowUserToResizeColumns = false;
            CellBorderStyle = DataGridViewCellBorderStyle.None;
            cols.Count = 10; cols.Fixed = 1;
            // A new grid here has only its one fixed row, unlike C1FlexGrid, which starts with 50
            // rows, one of them fixed, besides its 10 columns.
            rows.Count = 1; rows.Fixed = 1;
            SelectionMode = SelectionModeEnum.CellRange;
        }

        #region 이벤트
        public event RowColEventHandler StartEdit, AfterEdit, ComboCloseUp, AfterResizeColumn;
        public event EventHandler ChangeEdit, RowColChange;
        public event RangeEventHandler BeforeRowColChange, AfterRowColChange;
        public event SortColEventHandler BeforeSort, AfterSort;

        protected virtual void OnAfterSort(SortColEventArgs e) { AfterSort?.Invoke(this, e); }
        /// <summary>
        /// These three raise nothing here, unlike C1FlexGrid, where they raise the EnterCell,
        /// BeforeFreezeRow and KeyDownEdit events. Only a subclass that overrides them sees the
        /// call.
        /// </summary>
        protected virtual void OnEnterCell(EventArgs e) { }
        protected virtual void OnBeforeFreezeRow(RowColEventArgs e) { }
        protected virtual void OnKeyDownEdit(KeyEditEventArgs e) { }
        #endregion

        #region 속성
        public new RowCollection Rows => rows;
        public ColumnCollection Cols => cols;
        public GridTree Tree => tree;
        public CellStyleCollection Styles { get => styles; set { styles = value; value.Grid = this; Invalidate(); } }
        public bool AllowEditing { get; set; } = true;
        public AllowSortingEnum AllowSorting { get; set; } = AllowSortingEnum.MultiColumn;
        /// <summary>
        /// AllowDragging, and below it AllowFiltering, FilterDefinition, VisualStyle and
        /// ScrollOptions, are only stored here and change nothing. In C1FlexGrid they turn on row
        /// or column dragging and column filters, and they set the look and the scrolling.
        /// </summary>
        public AllowDraggingEnum AllowDragging { get; set; }
        public AllowResizingEnum AllowResizing { get; set; } = AllowResizingEnum.Columns;
        public AllowFreezingEnum AllowFreezing { get; set; }
        public bool AllowFiltering { get; set; }
        public string FilterDefinition { get; set; }
        public bool AutoClipboard { get; set; }
        public KeyActionEnum KeyActionEnter { get; set; } = KeyActionEnum.MoveDown;
        public KeyActionEnum KeyActionTab { get => keyTab; set { keyTab = value; StandardTab = value == KeyActionEnum.None; } }
        public FocusRectEnum FocusRect { get; set; } = FocusRectEnum.Default;
        public VisualStyle VisualStyle { get; set; }
        public ScrollFlags ScrollOptions { get; set; }

        public new Util.BaseControls.BorderStyleEnum BorderStyle
        {
            get => base.BorderStyle == System.Windows.Forms.BorderStyle.None ? Util.BaseControls.BorderStyleEnum.None
                 : base.BorderStyle == System.Windows.Forms.BorderStyle.Fixed3D ? Util.BaseControls.BorderStyleEnum.Fixed3D : Util.BaseControls.BorderStyleEnum.FixedSingle;
            // Any value but None and Fixed3D gives a single line here, whereas C1FlexGrid draws
            // its other border styles, such as Light3D, each in its own way.
            set => base.BorderStyle = value == Util.BaseControls.BorderStyleEnum.None ? System.Windows.Forms.BorderStyle.None
                 : value == Util.BaseControls.BorderStyleEnum.Fixed3D ? System.Windows.Forms.BorderStyle.Fixed3D : System.Windows.Forms.BorderStyle.FixedSingle;
        }

        public new SelectionModeEnum SelectionMode
        {
            get => selMode;
            set
            {
                selMode = value;
                base.SelectionMode = value >= SelectionModeEnum.Row ? DataGridViewSelectionMode.FullRowSelect : DataGridViewSelectionMode.CellSelect;
                MultiSelect = value != SelectionModeEnum.Cell && value != SelectionModeEnum.Row;
            }
        }

        /// <summary>False holds back layout updates until it is set True again.</summary>
        public bool Redraw { get => !noRedraw; set { noRedraw = !value; if (value) { SyncCols(); SyncRows(); } } }
        public void BeginInit() { initDepth++; }
        public void EndInit() { if (initDepth > 0 && --initDepth == 0) { SyncCols(); SyncRows(); } }
        bool Suspended => noRedraw || initDepth > 0;

        /// <summary>"count,fixed,,,,defaultWidth,Columns:" then tab-separated "index{Key:Value;...}".</summary>
        public string ColumnInfo
        {
            // The getter gives back the string last set, not the current columns. C1FlexGrid
            // builds the string from the columns as they stand, so widths or names changed later
            // show in it there but not here.
            get => columnInfo;
            set
            {
                columnInfo = value ?? "";
                int at = columnInfo.IndexOf("Columns:", StringComparison.Ordinal);
                string[] head = (at < 0 ? columnInfo : columnInfo.Substring(0, at)).Split(',');
                if (head.Length > 5 && int.TryParse(head[5], out int w) && w > 0) cols.DefaultSize = w;
                if (int.TryParse(head[0], out int n)) cols.Count = n;
                if (head.Length > 1 && int.TryParse(head[1], out int f)) cols.Fixed = f;
                if (at < 0) return;
                foreach (string part in columnInfo.Substring(at + 8).Split('\t'))
                {
                    int brace = part.IndexOf('{');
                    if (brace <= 0 || !int.TryParse(part.Substring(0, brace), out int ci) || ci >= cols.Count) continue;
                    Column col = cols[ci];
                    foreach (string item in part.Substring(brace + 1).TrimEnd('}').Split(';'))
                    {
                        int colon = item.IndexOf(':');
                        if (colon < 0) continue;
                        string key = item.Substring(0, colon), val = item.Substring(colon + 1).Trim('"');
                        switch (key)
                        {
                            case "Width": if (int.TryParse(val, out int cw)) col.width = cw; break;
                            case "Name": col.name = val; break;
                            case "Caption": col.Caption = val; break;
                            case "AllowEditing": col.AllowEditing = !val.Equals("False", StringComparison.OrdinalIgnoreCase); break;
                            case "Visible": col.visible = !val.Equals("False", StringComparison.OrdinalIgnoreCase); break;
                            case "DataType": col.DataType = Type.GetType(val); break;
                            case "TextAlign": if (Enum.TryParse(val, out TextAlignEnum a)) col.align = a; break;
                            case "TextAlignFixed": if (Enum.TryParse(val, out TextAlignEnum af)) col.alignFixed = af; break;
                        }
                    }
                }
                SyncCols();
            }
        }

        /// <summary>Style definitions in the form CellStyleCollection(string) reads.</summary>
        public string StyleInfo { get => styleInfo; set { styleInfo = value; styles.Parse(value); Invalidate(); } }

        /// <summary>A DataTable or DataView: its rows are copied below the fixed rows, its column names go to the first fixed row.</summary>
        public new object DataSource
        {
            get => dataSource;
            set
            {
                dataSource = value;
                // A source other than a DataTable or DataView is stored but fills nothing here.
                // The rows are copies, so later changes to the table do not show. C1FlexGrid binds
                // to other list sources too and follows changes in a bound DataTable.
                DataView dv = value as DataView ?? (value as DataTable)?.DefaultView;
                if (dv == null) return;
                bool was = noRedraw; noRedraw = true;
                DataTable t = dv.Table;
                int fc = cols.Fixed;
                if (AutoGenerateColumns)
                {
                    cols.Count = fc + t.Columns.Count;
                    for (int j = 0; j < t.Columns.Count; j++)
                    {
                        Column col = cols[fc + j];
                        col.name = t.Columns[j].ColumnName; col.DataType = t.Columns[j].DataType; col.width = -1;
                    }
                }
                rows.Count = rows.Fixed;
                rows.Count = rows.Fixed + dv.Count;
                foreach (Column col in cols.list.Where(c => c.name != null && t.Columns.Contains(c.name)))
                {
                    if (rows.Fixed > 0) rows[0].Cell(col.index, true).Value = col.name;
                    for (int i = 0; i < dv.Count; i++)
                    {
                        GridRow row = rows[rows.Fixed + i];
                        row.DataItem = dv[i].Row;
                        row.Cell(col.index, true).Value = dv[i].Row[col.name];
                    }
                }
                noRedraw = was;
                SyncCols(); SyncRows();
                Select(rows.Count > rows.Fixed ? rows.Fixed : -1, Math.Max(Col, cols.Fixed));
            }
        }
        #endregion

        #region 셀 데이터
        public new object this[int row, int col] { get => GetData(row, col); set => SetData(row, col, value); }
        public object this[int row, string colName] { get => GetData(row, ColIndex(colName)); set => SetData(row, ColIndex(colName), value); }
        int ColIndex(string name) => cols[name]?.index ?? throw new ArgumentException(name);

        public object GetData(int row, int col)
        {
            if (col < 0 || col >= cols.Count) throw new ArgumentOutOfRangeException(nameof(col));
            return rows[row].Cell(col, false)?.Value;
        }

        /// <summary>Converts the value to the row's or column's DataType where it can; a bound row passes it on to its DataRow.</summary>
        public void SetData(int row, int col, object value)
        {
            if (col < 0 || col >= cols.Count) throw new ArgumentOutOfRangeException(nameof(col));
            GridRow r = rows[row];
            Type type = r.DataType ?? cols[col].DataType;
            if (type != null && value != null && !(value is DBNull) && !type.IsInstanceOfType(value))
            {
                try { value = Convert.ChangeType(value, Nullable.GetUnderlyingType(type) ?? type, CultureInfo.CurrentCulture); }
                catch (Exception) { }
            }
            r.Cell(col, true).Value = value;
            if (r.DataItem is DataRow dr && cols[col].name != null && dr.Table.Columns.Contains(cols[col].name))
            {
                try { dr[cols[col].name] = value ?? DBNull.Value; } catch (Exception) { }
            }
            InvalidateModelCell(row, col);
        }

        public GridRow AddItem(string item)
        {
            GridRow r = rows.Add();
            string[] parts = item.Split('\t');
            for (int c = 0; c < parts.Length && c < cols.Count; c++) SetData(r.Index, c, parts[c]);
            return r;
        }

        public void SetCellCheck(int row, int col, CheckEnum check)
        {
            rows[row].Cell(col, true).Check = check;
            if ((rows[row].DataType ?? cols[col].DataType) == typeof(bool)) rows[row].Cell(col, true).Value = check == CheckEnum.Checked;
            InvalidateModelCell(row, col);
        }

        public CheckEnum GetCellCheck(int row, int col)
        {
            Cell cell = rows[row].Cell(col, false);
            if (cell?.Check != null) return cell.Check.Value;
            return cell?.Value is bool b && b ? CheckEnum.Checked : CheckEnum.Unchecked;
        }

        public void SetCellImage(int row, int col, Image image)
        {
            rows[row].Cell(col, true).Image = image;
            InvalidateModelCell(row, col);
        }

        public CellRange GetCellRange(int r1, int c1, int r2, int c2) => new CellRange(this, r1, c1, r2, c2);

        bool IsCheckCell(int r, int c)
        {
            Cell cell = rows[r].Cell(c, false);
            return cell?.Check != null || cell?.Value is bool || (rows[r].DataType ?? cols[c].DataType) == typeof(bool);
        }

        string DisplayText(int r, int c)
        {
            object v = GetData(r, c);
            if (v == null) return "";
            string f = cols[c].Format;
            return !string.IsNullOrEmpty(f) && r >= rows.Fixed && v is IFormattable fm ? fm.ToString(f, CultureInfo.CurrentCulture) : v.ToString();
        }

        public void AutoSizeCols()
        {
            foreach (Column col in cols.list)
            {
                int w = 0;
                for (int r = 0; r < rows.Count; r++)
                {
                    CellStyle st = DisplayStyle(r, col.index, false);
                    w = Math.Max(w, TextRenderer.MeasureText(DisplayText(r, col.index), st.Font).Width + st.Margins.Left + st.Margins.Right + 4);
                }
                col.width = Math.Max(w, 8);
            }
            SyncCols();
        }
        #endregion

        #region 커서와 선택
        public int Row { get => CurrentCell?.RowIndex ?? -1; set => Select(value, Math.Max(Col, cols.Fixed)); }
        public int Col { get => CurrentCell?.ColumnIndex ?? -1; set => Select(Row, value); }
        public int RowSel { get { CellRange s = Selection; return s.r1 == Row ? s.r2 : s.r1; } set => SelectRows(Row, value); }
        public int ColSel { get { CellRange s = Selection; return s.c1 == Col ? s.c2 : s.c1; } }
        public int MouseRow => mouseRow;
        public int MouseCol => mouseCol;

        /// <summary>The cursor cell and every selected cell or row; (-1,-1) without a cursor.</summary>
        public CellRange Selection
        {
            get
            {
                int r1 = Row, r2 = Row, c1 = Col, c2 = Col;
                if (r1 < 0) return new CellRange(this, -1, -1, -1, -1);
                if (selMode >= SelectionModeEnum.Row)
                {
                    foreach (DataGridViewRow dr in SelectedRows) { r1 = Math.Min(r1, dr.Index); r2 = Math.Max(r2, dr.Index); }
                    c1 = cols.Fixed; c2 = cols.Count - 1;
                }
                else
                    foreach (DataGridViewCell cell in SelectedCells)
                    {
                        r1 = Math.Min(r1, cell.RowIndex); r2 = Math.Max(r2, cell.RowIndex);
                        c1 = Math.Min(c1, cell.ColumnIndex); c2 = Math.Max(c2, cell.ColumnIndex);
                    }
                return new CellRange(this, r1, c1, r2, c2);
            }
        }

        /// <summary>Moves the cursor, fixed cells included; an invalid cell leaves no cursor.</summary>
        public void Select(int row, int col)
        {
            FinishEditing(false);
            explicitMove = true;
            try
            {
                bool ok = row >= 0 && col >= 0 && row < base.RowCount && col < ColumnCount && rows[row].visible && Columns[col].Visible;
                CurrentCell = ok ? base[col, row] : null;
            }
            catch (InvalidOperationException) { }
            finally { explicitMove = false; }
        }

        void SelectRows(int from, int to)
        {
            ClearSelection();
            for (int r = Math.Max(0, Math.Min(from, to)); r <= Math.Max(from, to) && r < base.RowCount; r++)
                if (selMode >= SelectionModeEnum.Row) base.Rows[r].Selected = true;
                else if (Col >= 0) base[Col, r].Selected = true;
        }

        internal bool IsRowSelected(int row) => row < base.RowCount && (base.Rows.GetRowState(row) & DataGridViewElementStates.Selected) != 0;

        // Keyboard and mouse moves skip fixed and hidden cells; RowColChange and the range events follow every move.
        protected override bool SetCurrentCellAddressCore(int columnIndex, int rowIndex, bool setAnchorCellAddress, bool validateCurrentCell, bool throughMouseClick)
        {
            if (!explicitMove && rowIndex >= 0 && columnIndex >= 0 && (rowIndex < rows.Fixed || columnIndex < cols.Fixed))
            {
                int r = FirstVisible(rows.list.Select(x => x.visible).ToList(), Math.Max(rowIndex, rows.Fixed));
                int c = FirstVisible(cols.list.Select(x => x.visible && x.Width > 0).ToList(), Math.Max(columnIndex, cols.Fixed));
                // Without a data cell the cursor may rest on a fixed one, so the DataGridView always has a current cell.
                if (r >= 0 && c >= 0) { rowIndex = r; columnIndex = c; }
            }
            int oldRow = Row, oldCol = Col;
            if (rowIndex == oldRow && columnIndex == oldCol)
                return base.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick);
            FinishEditing(false);
            var oldRange = new CellRange(this, oldRow, oldCol, oldRow, oldCol);
            var newRange = new CellRange(this, rowIndex, columnIndex, rowIndex, columnIndex);
            // The move goes ahead whatever BeforeRowColChange's handlers do, unlike C1FlexGrid,
            // where a handler can set Cancel to keep the cursor where it is.
            if (rowIndex >= 0) BeforeRowColChange?.Invoke(this, new RangeEventArgs(oldRange, newRange));
            bool ok = base.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick);
            if (ok)
            {
                OnEnterCell(EventArgs.Empty);
                AfterRowColChange?.Invoke(this, new RangeEventArgs(oldRange, newRange));
                RowColChange?.Invoke(this, EventArgs.Empty);
            }
            return ok;
        }

        // The DataGridView selects the cell or row it aimed at after a move; a fixed one is swapped for the cursor's.
        protected override void SetSelectedRowCore(int rowIndex, bool selected)
        {
            base.SetSelectedRowCore(selected && rowIndex < rows.Fixed && Row >= rows.Fixed ? Row : rowIndex, selected);
        }

        protected override void SetSelectedCellCore(int columnIndex, int rowIndex, bool selected)
        {
            if (selected && (rowIndex < rows.Fixed || columnIndex < cols.Fixed) && Row >= rows.Fixed && Col >= cols.Fixed) { rowIndex = Row; columnIndex = Col; }
            base.SetSelectedCellCore(columnIndex, rowIndex, selected);
        }

        static int FirstVisible(List<bool> visible, int from)
        {
            for (int i = from; i < visible.Count; i++) if (visible[i]) return i;
            return -1;
        }
        #endregion

        #region 정렬과 트리
        void SortByColumn(int col)
        {
            if (AllowSorting == AllowSortingEnum.None) return;
            SortFlags order = cols[col].Sort == SortFlags.Ascending ? SortFlags.Descending : SortFlags.Ascending;
            var before = new SortColEventArgs(col, order);
            BeforeSort?.Invoke(this, before);
            if (before.Cancel) return;
            FinishEditing(false);
            int f = rows.Fixed;
            Comparer<object> cmp = Comparer<object>.Create(CompareValues);
            var data = rows.list.Skip(f);
            List<GridRow> sorted = (order == SortFlags.Ascending ? data.OrderBy(r => r.Cell(col, false)?.Value, cmp) : data.OrderByDescending(r => r.Cell(col, false)?.Value, cmp)).ToList();
            rows.list.RemoveRange(f, sorted.Count);
            rows.list.AddRange(sorted);
            cols[col].Sort = order;
            SyncRows();
            // Only BeforeSort's Cancel stops a sort: the rows stay as AfterSort's handlers leave them.
            OnAfterSort(new SortColEventArgs(col, order));
        }

        static int CompareValues(object a, object b)
        {
            bool na = a == null || a is DBNull, nb = b == null || b is DBNull;
            if (na || nb) return na == nb ? 0 : na ? -1 : 1;
            if (a.GetType() == b.GetType() && a is IComparable ca) return ca.CompareTo(b);
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDecimal(a).CompareTo(Convert.ToDecimal(b));
            return string.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture);
        }

        static bool IsNumber(object v) => v is int || v is long || v is short || v is byte || v is decimal || v is double || v is float;

        /// <summary>Shows or hides the rows under node row i by the Expanded state of their nodes.</summary>
        internal void ApplyTree(int i)
        {
            if (!rows[i].isNode) return;
            int Level(GridRow r) => r.isNode ? r.level : int.MaxValue - 1;
            int li = rows[i].level, hideDeeper = rows[i].expanded ? int.MaxValue : li;
            for (int j = i + 1; j < rows.Count && Level(rows[j]) > li; j++)
            {
                GridRow r = rows[j];
                if (Level(r) > hideDeeper) r.visible = false;
                else { r.visible = true; hideDeeper = r.isNode && !r.expanded ? r.level : int.MaxValue; }
                SyncRow(j);
            }
            InvalidateModelCell(i, tree.Column);
        }
        #endregion

        #region 편집
        public Control Editor => editor;

        bool IsEditable(int r, int c) => AllowEditing && r >= rows.Fixed && c >= cols.Fixed && r < rows.Count && c < cols.Count && cols[c].AllowEditing;

        void StartEditing(int r, int c, string typed)
        {
            if (editor != null || !IsEditable(r, c) || Parent == null) return;
            var start = new RowColEventArgs(r, c);
            StartEdit?.Invoke(this, start);
            if (start.Cancel) return;
            if (IsCheckCell(r, c))
            {
                SetCellCheck(r, c, GetCellCheck(r, c) == CheckEnum.Checked ? CheckEnum.Unchecked : CheckEnum.Checked);
                AfterEdit?.Invoke(this, new RowColEventArgs(r, c));
                return;
            }
            string text = Convert.ToString(GetData(r, c));
            if (!string.IsNullOrEmpty(cols[c].ComboList))
            {
                // Every list gives a drop-down the user cannot type into, and a leading '|' only
                // adds an empty item. In C1FlexGrid, a list that starts with '|' makes the editor
                // an editable combo box.
                var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
                cb.Items.AddRange(cols[c].ComboList.Split('|'));
                cb.SelectedItem = text;
                cb.SelectedIndexChanged += (s, e) => ChangeEdit?.Invoke(this, EventArgs.Empty);
                cb.DropDownClosed += (s, e) =>
                {
                    FinishEditing(false);
                    ComboCloseUp?.Invoke(this, new RowColEventArgs(r, c));
                };
                editor = cb;
            }
            else
            {
                var tb = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None, Text = typed ?? text };
                string mask = rows[r].EditMask ?? cols[c].EditMask;
                if (!string.IsNullOrEmpty(mask)) tb.MaxLength = mask.Length;
                tb.TextChanged += (s, e) => ChangeEdit?.Invoke(this, EventArgs.Empty);
                tb.SelectionStart = tb.Text.Length;
                editor = tb;
            }
            editRow = r; editCol = c;
            editor.Font = styles.Editor.Font;
            editor.BackColor = styles.Editor.BackColor;
            // The editor lies over the cell in the grid's parent: a child of the DataGridView itself makes it rebind.
            editor.Bounds = Parent.RectangleToClient(RectangleToScreen(GetCellDisplayRectangle(c, r, true)));
            editor.PreviewKeyDown += (s, e) => { if (e.KeyCode == Keys.Tab || e.KeyCode == Keys.Enter || e.KeyCode == Keys.Escape) e.IsInputKey = true; };
            editor.KeyDown += EditorKeyDown;
            editor.Leave += (s, e) => FinishEditing(false);
            Parent.Controls.Add(editor);
            editor.BringToFront();
            editor.Focus();
            if (typed != null) ChangeEdit?.Invoke(this, EventArgs.Empty);
        }

        void EditorKeyDown(object sender, KeyEventArgs e)
        {
            var ke = new KeyEditEventArgs(e.KeyData);
            OnKeyDownEdit(ke);
            if (ke.Handled) { e.Handled = true; return; }
            KeyActionEnum move;
            switch (e.KeyCode)
            {
                case Keys.Escape: FinishEditing(true); Focus(); e.Handled = true; return;
                case Keys.Enter: move = KeyActionEnter; break;
                case Keys.Tab: move = KeyActionTab; break;
                default: return;
            }
            e.Handled = true;
            FinishEditing(false);
            Focus();
            if (move != KeyActionEnum.None) base.ProcessDataGridViewKey(new KeyEventArgs(move == KeyActionEnum.MoveDown ? Keys.Down : Keys.Tab));
        }

        /// <summary>Ends editing: the editor's text goes into the cell (then AfterEdit), unless cancel is set or the text does not fit the EditMask or DataType.</summary>
        public void FinishEditing(bool cancel = false)
        {
            if (editor == null) return;
            Control ed = editor;
            editor = null;
            int r = editRow, c = editCol;
            object value = null;
            bool apply = !cancel && r < rows.Count && c < cols.Count && TryEditValue(ed.Text, r, c, out value);
            ed.Parent?.Controls.Remove(ed);
            if (IsHandleCreated) BeginInvoke((Action)ed.Dispose); else ed.Dispose();
            if (!apply) return;
            SetData(r, c, value);
            AfterEdit?.Invoke(this, new RowColEventArgs(r, c));
        }

        bool TryEditValue(string text, int r, int c, out object value)
        {
            value = text;
            string mask = rows[r].EditMask ?? cols[c].EditMask;
            if (!string.IsNullOrEmpty(mask))
            {
                if (text.Length > mask.Length) return false;
                for (int i = 0; i < text.Length; i++)
                    if ("09#".IndexOf(mask[i]) >= 0 ? !char.IsDigit(text[i]) : text[i] != mask[i]) return false;
            }
            Type type = rows[r].DataType ?? cols[c].DataType;
            if (type == null || type == typeof(string) || text.Length == 0) return true;
            try { value = Convert.ChangeType(text, Nullable.GetUnderlyingType(type) ?? type, CultureInfo.CurrentCulture); return true; }
            catch (Exception) { return false; }
        }

        protected override void OnScroll(ScrollEventArgs e)
        {
            FinishEditing(false);
            base.OnScroll(e);
        }
        #endregion

        #region 키보드와 마우스
        protected override bool ProcessDataGridViewKey(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter && KeyActionEnter != KeyActionEnum.MoveDown)
                return KeyActionEnter == KeyActionEnum.None || base.ProcessDataGridViewKey(new KeyEventArgs(Keys.Tab));
            if (e.KeyCode == Keys.F2 || (e.KeyCode == Keys.Space && Row >= 0 && IsCheckCell(Row, Col)))
            {
                StartEditing(Row, Col, null);
                return true;
            }
            // Only Ctrl+C and Ctrl+V are handled here, whereas C1FlexGrid's AutoClipboard also
            // cuts with Ctrl+X.
            if (AutoClipboard && e.Control && e.KeyCode == Keys.C) { CopySelection(); return true; }
            if (AutoClipboard && e.Control && e.KeyCode == Keys.V) { Paste(); return true; }
            return base.ProcessDataGridViewKey(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar) && Row >= 0 && Col >= 0 && !IsCheckCell(Row, Col))
                StartEditing(Row, Col, e.KeyChar.ToString());
        }

        void CopySelection()
        {
            CellRange s = Selection;
            if (!s.IsValid) return;
            var sb = new StringBuilder();
            for (int r = s.r1; r <= s.r2; r++)
            {
                if (!rows[r].visible) continue;
                for (int c = s.c1; c <= s.c2; c++) sb.Append(c > s.c1 ? "\t" : "").Append(DisplayText(r, c));
                sb.Append("\r\n");
            }
            Clipboard.SetText(sb.ToString());
        }

        void Paste()
        {
            if (Row < 0 || !Clipboard.ContainsText()) return;
            string[] lines = Clipboard.GetText().Replace("\r", "").TrimEnd('\n').Split('\n');
            for (int i = 0; i < lines.Length; i++)
            {
                string[] parts = lines[i].Split('\t');
                for (int j = 0; j < parts.Length; j++)
                    if (IsEditable(Row + i, Col + j)) SetData(Row + i, Col + j, parts[j]);
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            HitTestInfo hit = HitTest(e.X, e.Y);
            mouseRow = hit.RowIndex; mouseCol = hit.ColumnIndex;
            if (dragOn == Drag.None)
            {
                dragHot = EdgeAt(e.Location, hit);
                Cursor = dragHot == Drag.ResizeCol ? Cursors.VSplit : dragHot == Drag.FreezeRow ? Cursors.HSplit : Cursors.Default;
            }
            base.OnMouseMove(e);
        }

        // A column's right edge in a fixed row resizes it; the bottom edge of the frozen rows, in a fixed column, moves it.
        Drag EdgeAt(Point p, HitTestInfo hit)
        {
            if (hit.RowIndex < 0 || hit.ColumnIndex < 0) return Drag.None;
            Rectangle cell = GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, false);
            if (hit.RowIndex < rows.Fixed && AllowResizing == AllowResizingEnum.Columns && cell.Right - p.X <= 3 && cols[hit.ColumnIndex].allowResizing)
            {
                dragCol = hit.ColumnIndex;
                return Drag.ResizeCol;
            }
            int last = rows.Fixed + rows.Frozen - 1;
            if (AllowFreezing == AllowFreezingEnum.Both && hit.ColumnIndex < cols.Fixed && last >= 0 && last < base.RowCount
                && Math.Abs(GetRowDisplayRectangle(last, false).Bottom - p.Y) <= 3) return Drag.FreezeRow;
            return Drag.None;
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            HitTestInfo hit = HitTest(e.X, e.Y);
            int r = hit.RowIndex, c = hit.ColumnIndex;
            mouseRow = r; mouseCol = c;
            if (e.Button == MouseButtons.Left && dragHot != Drag.None) { dragOn = dragHot; Capture = true; return; }
            if (e.Button != MouseButtons.Left || r < 0 || c < 0 || r >= rows.Count || c >= cols.Count) { base.OnMouseDown(e); return; }
            // A click on a fixed row sorts by its column; on a fixed column it moves the cursor to that row.
            if (r < rows.Fixed) { SortByColumn(c); return; }
            if (c < cols.Fixed) { Select(r, cols.Fixed); return; }
            if (c == tree.Column && tree.Style != TreeStyleFlags.None && rows[r].isNode && e.X < NodeOffset(r) + tree.Indent)
            {
                rows[r].Node.Expanded = !rows[r].expanded;
                return;
            }
            if (selMode == SelectionModeEnum.ListBox && ModifierKeys == Keys.None)
            {
                // A click adds or removes one row, as a Ctrl+click does.
                List<int> before = SelectedRows.Cast<DataGridViewRow>().Select(x => x.Index).ToList();
                base.OnMouseDown(e);
                foreach (int p in before) if (p != r) base.Rows[p].Selected = true;
                if (before.Contains(r)) base.Rows[r].Selected = false;
                return;
            }
            base.OnMouseDown(e);
            if (IsCheckCell(r, c)) StartEditing(r, c, null);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            if (dragOn == Drag.ResizeCol)
            {
                Rectangle cell = GetColumnDisplayRectangle(dragCol, false);
                cols[dragCol].Width = Math.Max(1, e.X - cell.Left);
                AfterResizeColumn?.Invoke(this, new RowColEventArgs(-1, dragCol));
            }
            else if (dragOn == Drag.FreezeRow)
            {
                int row = HitTest(1, e.Y).RowIndex;
                var ev = new RowColEventArgs(row, -1);
                OnBeforeFreezeRow(ev);
                if (!ev.Cancel) rows.Frozen = Math.Max(0, row - rows.Fixed + 1);
            }
            if (dragOn != Drag.None) { dragOn = Drag.None; Capture = false; return; }
            base.OnMouseUp(e);
        }

        protected override void OnCellMouseDoubleClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnCellMouseDoubleClick(e);
            if (e.RowIndex >= 0 && e.ColumnIndex >= 0 && !IsCheckCell(e.RowIndex, e.ColumnIndex)) StartEditing(e.RowIndex, e.ColumnIndex, null);
        }
        #endregion

        #region 그리기
        public CellStyle GetCellStyleDisplay(int row, int col) => DisplayStyle(row, col, IsCellSelected(row, col));

        bool IsCellSelected(int r, int c) => selMode >= SelectionModeEnum.Row ? IsRowSelected(r) : r < base.RowCount && c < ColumnCount && base[c, r].Selected;

        CellStyle DisplayStyle(int r, int c, bool selected)
        {
            if (r < rows.Fixed || c < cols.Fixed) return r < rows.Fixed && cols[c].styleFixed != null ? cols[c].styleFixed : styles.Fixed;
            if (r == Row && c == Col) return styles.Focus;
            if (selected) return styles.Highlight;
            CellStyle own = rows[r].Cell(c, false)?.Style ?? cols[c].Style;
            if (own != null) return own;
            return r < rows.Fixed + rows.Frozen || c < cols.Fixed + cols.Frozen ? styles.Frozen : styles.Normal;
        }

        TextAlignEnum AlignOf(int r, int c, CellStyle st, object v)
        {
            Column col = cols[c];
            TextAlignEnum? a = r < rows.Fixed ? col.alignFixed ?? rows[r].align ?? st.AlignOrNull ?? col.align : rows[r].align ?? col.align ?? st.AlignOrNull;
            return a ?? (IsNumber(v) ? TextAlignEnum.RightCenter : TextAlignEnum.LeftCenter);
        }

        int NodeOffset(int r) => GetCellDisplayRectangle(tree.Column, r, false).Left + styles.Normal.Margins.Left + rows[r].level * tree.Indent;

        protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
        {
            if (e.RowIndex < rows.Count && e.ColumnIndex < cols.Count) e.Value = DisplayText(e.RowIndex, e.ColumnIndex);
            base.OnCellValueNeeded(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (BackgroundColor != styles.EmptyArea.BackColor) BackgroundColor = styles.EmptyArea.BackColor;
            base.OnPaint(e);
        }

        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            base.OnCellPainting(e);
            int r = e.RowIndex, c = e.ColumnIndex;
            if (e.Handled || r < 0 || c < 0 || r >= rows.Count || c >= cols.Count) return;
            Graphics g = e.Graphics;
            Rectangle b = e.CellBounds;
            CellStyle st = DisplayStyle(r, c, (e.State & DataGridViewElementStates.Selected) != 0);
            using (var back = new SolidBrush(st.BackColor)) g.FillRectangle(back, b);
            if (st.Border.Style != BorderStyleEnum.None)
                using (var pen = new Pen(st.Border.Color))
                {
                    g.DrawLine(pen, b.Right - 1, b.Top, b.Right - 1, b.Bottom - 1);
                    g.DrawLine(pen, b.Left, b.Bottom - 1, b.Right - 1, b.Bottom - 1);
                }
            var rc = Rectangle.FromLTRB(b.Left + st.Margins.Left, b.Top, b.Right - st.Margins.Right - 1, b.Bottom - 1);
            GridRow row = rows[r];
            if (c == tree.Column && tree.Style != TreeStyleFlags.None && row.isNode)
            {
                int x = rc.Left + row.level * tree.Indent, y = rc.Top + (rc.Height - 9) / 2;
                Image img = row.expanded ? tree.NodeImageExpanded : tree.NodeImageCollapsed;
                if (img != null) g.DrawImage(img, x, rc.Top + (rc.Height - img.Height) / 2);
                else
                    using (var pen = new Pen(tree.LineColor) { DashStyle = tree.LineStyle })
                    {
                        g.DrawRectangle(pen, x, y, 8, 8);
                        g.DrawLine(pen, x + 2, y + 4, x + 6, y + 4);
                        if (!row.expanded) g.DrawLine(pen, x + 4, y + 2, x + 4, y + 6);
                    }
                rc = Rectangle.FromLTRB(x + tree.Indent, rc.Top, rc.Right, rc.Bottom);
            }
            Cell cell = row.Cell(c, false);
            if (cell?.Image != null)
            {
                g.DrawImage(cell.Image, rc.Right - cell.Image.Width, rc.Top + (rc.Height - cell.Image.Height) / 2);
                rc.Width -= cell.Image.Width;
            }
            if (r >= rows.Fixed && IsCheckCell(r, c))
            {
                CheckEnum chk = GetCellCheck(r, c);
                var box = new Rectangle(rc.Left, rc.Top + (rc.Height - 13) / 2, 13, 13);
                ControlPaint.DrawCheckBox(g, box, chk == CheckEnum.Checked ? ButtonState.Checked : chk == CheckEnum.TSGrayed ? ButtonState.Inactive : ButtonState.Normal);
            }
            else if (rc.Width > 0)
            {
                object v = GetData(r, c);
                TextAlignEnum a = AlignOf(r, c, st, v);
                using (var fore = new SolidBrush(st.ForeColor))
                using (var sf = new StringFormat(StringFormatFlags.NoWrap)
                {
                    LineAlignment = StringAlignment.Center,
                    Trimming = st.Trimming,
                    Alignment = a == TextAlignEnum.CenterCenter ? StringAlignment.Center : a == TextAlignEnum.RightCenter ? StringAlignment.Far : StringAlignment.Near
                })
                    g.DrawString(DisplayText(r, c), st.Font, fore, rc, sf);
            }
            // Every FocusRect value but None draws the same dotted rectangle here, whereas
            // C1FlexGrid draws its other values, such as Heavy and Solid, each differently.
            if (r == Row && c == Col && FocusRect != FocusRectEnum.None && Focused) ControlPaint.DrawFocusRectangle(g, b);
            e.Handled = true;
        }
        #endregion

        #region DataGridView 맞춤
        // Mono's DataGridView rebinds, and drops its current cell, when the form first makes its BindingContext
        // (which a ComboBox editor does); making it here keeps that to the grid's creation.
        protected override void OnHandleCreated(EventArgs e)
        {
            if (BindingContext == null) BindingContext = new BindingContext();
            base.OnHandleCreated(e);
        }

        void InvalidateModelCell(int r, int c)
        {
            if (!Suspended && r >= 0 && c >= 0 && r < base.RowCount && c < ColumnCount) InvalidateCell(c, r);
        }

        internal void SyncRows()
        {
            for (int i = 0; i < rows.Count; i++) rows[i].index = i;
            if (Suspended) return;
            RowTemplate.Height = Math.Max(3, rows.DefaultSize);
            int n = ColumnCount == 0 ? 0 : rows.Count;
            if (base.RowCount != n) base.RowCount = n;
            for (int i = 0; i < n; i++) SyncRow(i);
            Invalidate();
        }

        internal void SyncRow(int i)
        {
            if (Suspended || i >= base.RowCount) return;
            GridRow row = rows[i];
            DataGridViewRow shared = base.Rows.SharedRow(i);
            int h = Math.Max(3, row.Height);
            bool frozen = i < rows.Fixed + rows.Frozen;
            if (shared.Height == h && shared.Visible == row.visible && shared.Frozen == frozen) return;
            if (!row.visible && Row == i) Select(-1, -1);
            DataGridViewRow dr = base.Rows[i];
            dr.Height = h; dr.Frozen = frozen; dr.Visible = row.visible;
        }

        internal void SyncCols()
        {
            for (int j = 0; j < cols.Count; j++) cols[j].index = j;
            if (Suspended) return;
            if (ColumnCount != cols.Count)
            {
                ColumnCount = cols.Count;
                if (base.RowCount != (cols.Count == 0 ? 0 : rows.Count)) SyncRows();
            }
            for (int j = 0; j < cols.Count; j++) SyncCol(j);
            Invalidate();
        }

        internal void SyncCol(int j)
        {
            if (Suspended || j >= ColumnCount) return;
            Column col = cols[j];
            DataGridViewColumn dc = Columns[j];
            bool visible = col.visible && col.Width > 0;
            if (!visible && Col == j) Select(-1, -1);
            dc.SortMode = DataGridViewColumnSortMode.NotSortable;
            dc.MinimumWidth = 2;
            dc.Width = Math.Max(2, col.Width);
            dc.Visible = visible;
            dc.Frozen = j < cols.Fixed + cols.Frozen;
        }
        #endregion
    }
}
