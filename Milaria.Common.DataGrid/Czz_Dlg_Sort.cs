/*
 * Lets the user build a multi-level sort for a Czz_Ctl_DataGrid and hands the result back to that
 * grid. On Load it reads the grid's column list and any saved sort, then ShowDisplay fills a
 * five-column TableLayoutPanel with one row per sort level: a level-number label, a caption label,
 * a column combo, a caption label and a direction combo. The Add and Delete buttons append or
 * remove the last row. Confirm walks the panel's controls five at a time, builds a
 * DataGridSortInfo, passes it to the grid and closes. Every handler depends on each row adding
 * exactly five controls in column order, so control index = row × 5 + column.
 */
#region Using

using System;
using System.Drawing;
using System.Linq.Expressions;
using System.Windows.Forms;
using System.Reflection;
using C1.Win.C1FlexGrid;
using Milaria.Library.GlobalLibrary;
using ComboboxItem = Milaria.Library.ComboboxItem;

#endregion

namespace Milaria.Common.DataGrid
{
    public partial class Czz_Dlg_Sort : Czz_PopupBase
    {
        #region Variable

        /// <summary>
        /// The grid that opened this dialog. It supplies the columns and the saved sort, and it
        /// receives the confirmed sort.
        /// </summary>
        private Czz_Ctl_DataGrid openerGrid;
        /// <summary>
        /// Column list read from the grid on Load. Every column combo, including those added later
        /// by btnAdd_Click, is filled from this list in order.
        /// </summary>
        private DataGridInfo info;
        /// <summary>
        /// Sort read from the grid on Load. When it is null, ShowDisplay shows a single default row
        /// instead of restoring saved rows.
        /// </summary>
        private DataGridSortInfo infoSort;
        private string beforeValue = string.Empty;
        /// <summary>
        /// Scratch field reused to build each combo item. It is set to null after each build, so
        /// every use must first assign a new instance.
        /// </summary>
        private ComboboxItem item = new ComboboxItem();

        #endregion

        #region Constructor

        #region - public Czz_Dlg_Sort(Czz_Ctl_DataGrid dataGrid, string userID) : 생성자 -

        public Czz_Dlg_Sort(Czz_Ctl_DataGrid dataGrid, string userID)
        {
            InitializeComponent();

            try
            {
                this.SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer, true);

                // Reading the grid is deferred to Load. By then openerGrid, which is assigned
                // below this registration, has already been set.
                this.Load += (s, e) =>
                {
                    this.info = this.openerGrid.GetCurrentDataGridInfo();
                    this.infoSort = this.openerGrid.DataGridSortInfo;
                    // The designer adds one RowStyle, so index 0 exists here.
                    this.pnltb.RowStyles[0].Height = 25;
                    this.ShowDisplay(this.info);
                };

                this.openerGrid = dataGrid;

                this.Icon = Milaria.Library.ResourceLibrary.GetBaseResourceIcon("$this.Icon");
            }
            catch (Exception)
            {

            }
        }

        #endregion

        #endregion

        #region Method

        #region - private void ShowDisplay(DataGridInfo info) : 정렬설정 표시 -

        /// <summary>
        /// 정렬설정 표시
        /// </summary>
        /// <param name="info"></param>
        private void ShowDisplay(DataGridInfo info)
        {
            // With no columns nothing is added, and the panel stays empty.
            if (info.ColumnList.Count == 0)
            {
                return;
            }

            // No saved sort: build one default row, level 1, sorting by the first column in
            // ascending order.
            if (this.infoSort == null)
            {
                this.pnltb.RowStyles.Add(new RowStyle(SizeType.AutoSize));
                this.pnltb.CellBorderStyle = TableLayoutPanelCellBorderStyle.None;

                int count = 0;
                this.pnltb.RowCount = 1;
                this.pnltb.ColumnCount = 5;

                Label labNum = new Label();
                labNum.Size = new Size(10, 25);
                // A NumIndex of 0 is shown as 1. Confirm parses this label's text back into
                // NumIndex, so the text must stay numeric.
                labNum.Text = info.ColumnList[0].NumIndex == 0 ? "1" : info.ColumnList[0].NumIndex.ToString();
                labNum.Visible = true;
                labNum.TextAlign = ContentAlignment.MiddleCenter;
                this.pnltb.Controls.Add(labNum, 0, count);

                Label lab1 = new Label();
                lab1.Size = new Size(70, 25);
                lab1.Text  = "정렬기준";
                lab1.TextAlign = ContentAlignment.MiddleCenter;
                this.pnltb.Controls.Add(lab1, 1, count);

                

                ComboBox cb = new ComboBox();
                cb.Size = new Size(150, 25);

                // Each item carries the column caption as Text and the column Index as Value.
                // Confirm reads both back from the selected item.
                for (int i = 0; i < info.ColumnList.Count; i++)
                {
                    this.item = new ComboboxItem();
                    this.item.Text = info.ColumnList[i].Caption;
                    this.item.Value = info.ColumnList[i].Index;
                    cb.Items.Add(this.item);
                }

                // The first column is preselected so that Confirm always finds a SelectedItem in
                // this row.
                cb.SelectedIndex = 0;
                cb.DropDownStyle = ComboBoxStyle.DropDownList;
                this.pnltb.Controls.Add(cb, 2, count);

                Label lab2 = new Label();
                lab2.Size = new Size(70, 25);
                lab2.Text = "정렬";
                lab2.TextAlign = ContentAlignment.MiddleCenter;
                this.pnltb.Controls.Add(lab2, 3, count);

                ComboBox cb2 = new ComboBox();
                cb2.Size = new Size(120, 25);

                // The direction combo always holds Asc at position 0 and Desc at position 1.
                // Confirm compares the selected Value with the string "Asc".
                this.item = new ComboboxItem();
                this.item.Text = "오름차순";
                this.item.Value = "Asc";

                cb2.Items.Add(this.item);

                this.item = new ComboboxItem();
                this.item.Text = "내림차순";
                this.item.Value = "Desc";

                cb2.Items.Add(this.item);

                cb2.DropDownStyle = ComboBoxStyle.DropDownList;
                cb2.SelectedIndex = 0;

                this.pnltb.Controls.Add(cb2, 4, count);

                item = null;
            }
            else
            {
                int count = 0;

                // RowCount is set to the number of saved rows, because Add and Delete treat
                // RowCount as the current number of sort levels.
                this.pnltb.RowCount = this.infoSort.ColumnList.Count;
                this.pnltb.ColumnCount = 5;
              
                this.pnltb.RowStyles.Add(new RowStyle(SizeType.AutoSize));

                for (int num = 0; num < this.infoSort.ColumnList.Count; num++)
                {

                    Label labNum = new Label();
                    labNum.Size = new Size(10, 25);
                    labNum.Text = this.infoSort.ColumnList[num].NumIndex == 0 ? "1" : this.infoSort.ColumnList[num].NumIndex.ToString();
                    labNum.Visible = true;
                    labNum.TextAlign = ContentAlignment.MiddleCenter;
                    this.pnltb.Controls.Add(labNum, 0, count);

                    Label lab1 = new Label();
                    lab1.Size = new Size(70, 25);
                    lab1.Text = "정렬기준";
                    lab1.TextAlign = ContentAlignment.MiddleCenter;
                    this.pnltb.Controls.Add(lab1, 1, count);

                    ComboBox cb = new ComboBox();
                    cb.Size = new Size(150, 25);
                    // Every row's combo lists all of the grid's columns, not just the ones not yet
                    // used.
                    for (int i = 0; i < info.ColumnList.Count; i++)
                    {
                        this.item = new ComboboxItem();
                        this.item.Text = info.ColumnList[i].Caption;
                        this.item.Value = info.ColumnList[i].Index;
                        cb.Items.Add(this.item);
                    }

                    cb.DropDownStyle = ComboBoxStyle.DropDownList;
                    // The saved Index is turned into a combo position by subtracting one. For
                    // example, a saved Index of 3 selects the third entry of info.ColumnList. This
                    // holds only while Index is 1-based and follows the list order.
                    cb.SelectedIndex = this.infoSort.ColumnList[num].Index - 1;
                    this.pnltb.Controls.Add(cb, 2, count);

                    Label lab2 = new Label();
                    lab2.Size = new Size(70, 25);
                    lab2.Text = "정렬";
                    lab2.TextAlign = ContentAlignment.MiddleCenter;
                    this.pnltb.Controls.Add(lab2, 3, count);

                    ComboBox cb2 = new ComboBox();
                    cb2.Size = new Size(120, 25);

                    this.item = new ComboboxItem();
                    this.item.Text = "오름차순";
                    this.item.Value = "Asc";

                    cb2.Items.Add(this.item);

                    this.item = new ComboboxItem();
                    this.item.Text = "내림차순";
                    this.item.Value = "Desc";

                    cb2.Items.Add(this.item);

                    cb2.DropDownStyle = ComboBoxStyle.DropDownList;
                    // Any direction other than Asc selects Desc.
                    if (this.infoSort.ColumnList[num].SortFlagsType == SortFlagsSub.Asc)
                    {
                        cb2.SelectedIndex = 0;
                    }
                    else
                    {
                        cb2.SelectedIndex = 1;
                    }
                    this.pnltb.Controls.Add(cb2, 4, count);


                    // Advances to the next table row, so saved level num lands in row num.
                    count++;
                }

                item = null;

            }
        }

        #endregion

        #region - private void btnAdd_Click(object sender, EventArgs e) : 정렬항목 추가 클릭 이벤트 -

        /// <summary>
        /// 정렬항목 추가 클릭 이벤트
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // Grows the table by one row and makes count the new last row's index. For example,
            // RowCount 2 becomes 3 and count becomes 2.
            int count = this.pnltb.RowCount += 1;
            count--;

            this.pnltb.ColumnCount = 5;
                
            // Each added row gets its own auto-sized style so it takes the height of its controls.
            this.pnltb.RowStyles.Add(new RowStyle(SizeType.AutoSize));

            Label labNum = new Label();
            labNum.Size = new Size(10, 25);
            // The level number shown is the new RowCount. In the example above this is "3", the
            // 1-based position of the new row.
            labNum.Text = this.pnltb.RowCount.ToString();
            labNum.TextAlign = ContentAlignment.MiddleCenter;
            labNum.Visible = true;
            this.pnltb.Controls.Add(labNum, 0, count);

            Label lab1 = new Label();
            lab1.Size = new Size(70, 25);
            lab1.Text = "정렬기준";
            lab1.TextAlign = ContentAlignment.MiddleCenter;
            this.pnltb.Controls.Add(lab1, 1, count);

            ComboBox cb = new ComboBox();
            cb.Size = new Size(150, 25);
            for (int i = 0; i < info.ColumnList.Count; i++)
            {
                this.item = new ComboboxItem();
                this.item.Text = info.ColumnList[i].Caption;
                this.item.Value = info.ColumnList[i].Index;
                cb.Items.Add(this.item);
            }

            // Defaults the new level to the first column, ascending, matching the default row
            // built in ShowDisplay.
            cb.SelectedIndex = 0;
            cb.DropDownStyle = ComboBoxStyle.DropDownList;
            this.pnltb.Controls.Add(cb, 2, count);

            Label lab2 = new Label();
            lab2.Size = new Size(70, 25);
            lab2.Text = "정렬";
            lab2.TextAlign = ContentAlignment.MiddleCenter;
            this.pnltb.Controls.Add(lab2, 3, count);

            ComboBox cb2 = new ComboBox();
            cb2.Size = new Size(120, 25);

            this.item = new ComboboxItem();
            this.item.Text = "오름차순";
            this.item.Value = "Asc";

            cb2.Items.Add(this.item);

            this.item = new ComboboxItem();
            this.item.Text = "내림차순";
            this.item.Value = "Desc";
            
            cb2.Items.Add(this.item);

            cb2.DropDownStyle = ComboBoxStyle.DropDownList;
            cb2.SelectedIndex = 0;

            this.pnltb.Controls.Add(cb2, 4, count);

            item = null;
        }

        #endregion

        #region - private void btnConfirm_Click(object sender, EventArgs e) : 확인버튼 클릭 이벤트 -

        /// <summary>
        /// 확인버튼 클릭 이벤트
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnConfirm_Click(object sender, EventArgs e)
        {
            // The grid's assembly, form and grid names are copied in, identifying which grid the
            // sort belongs to.
            DataGridSortInfo info = new DataGridSortInfo();
            info.AssemblyName = this.openerGrid.AssemblyName;
            info.FormName = this.openerGrid.FormName;
            info.DataGridName = this.openerGrid.DataGridName;

            // Steps one row at a time. Controls[i] is the level label, i + 2 the column combo and
            // i + 4 the direction combo. For example, the second row uses controls 5, 7 and 9.
            for (int i = 0; i < this.pnltb.Controls.Count; i += 5)
            {
                info.ColumnList.Add(new DataGridColumnSortInfo()
                {
                    Caption = ((ComboboxItem)((ComboBox)this.pnltb.Controls[i + 2]).SelectedItem).Text,
                    Index = Convert.ToInt32(((ComboboxItem)((ComboBox)this.pnltb.Controls[i + 2]).SelectedItem).Value),
                    NumIndex = Convert.ToInt32(this.pnltb.Controls[i].Text),
                    SortFlagsType = ((ComboboxItem)((ComboBox)this.pnltb.Controls[i + 4]).SelectedItem).Value.ToString() == "Asc" ? SortFlagsSub.Asc : SortFlagsSub.Desc
                });
            }

            // The grid receives the rows in panel order, top row first.
            this.openerGrid.btnConfirm(info);

            this.Close();
        }

        #endregion

        #region - private void btnCancel_Click(object sender, EventArgs e) : 취소버튼 클릭 이벤트 -

        /// <summary>
        /// 취소버튼 클릭 이벤트
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Closes without calling the grid, so the grid's sort is left as it was.
            this.Close();
        }

        #endregion

        #region - private void btnDelete_Click(object sender, EventArgs e) : 정렬항목 삭제 클릭 이벤트 -

        /// <summary>
        /// 정렬항목 삭제 클릭 이벤트
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            // The first row is never removed, so at least one sort level remains.
            if (this.pnltb.RowCount > 1)
            {
                // Index of the last row's first control. For example, with 3 rows this is (3 − 1)
                // × 5 = 10.
                int count = (this.pnltb.RowCount - 1) * 5;

                for (int i = 0; i <= 4; i++)
                {
                    // Removing at the same index five times deletes controls 10 through 14,
                    // because each removal shifts the following controls down by one.
                    this.pnltb.Controls.RemoveAt(count);
                }

                // Shrinks RowCount so it again equals the number of rows, which Add and Delete
                // both depend on.
                this.pnltb.RowCount = this.pnltb.RowCount - 1;
            }
        }

        #endregion

        #endregion
    }
}
