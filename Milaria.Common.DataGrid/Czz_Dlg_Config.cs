/*
 * Shows a popup where the user edits the column layout of an opener data grid and saves it as a
 * personal setting. The constructor wires the buttons and stores the opener. On Load the dialog
 * asks the opener for its current DataGridInfo, keeps it in the info field and lays it out in a
 * transposed FlexGrid through ShowDisplay. After the user confirms Save, SaveDisplay reads the
 * grid back into a fresh DataGridInfo and hands it to the opener's SavePersonalization, then the
 * dialog closes. Cancel closes without saving.
 */
using C1.Win.C1FlexGrid;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Milaria.Common.DataGrid
{
    /// <summary>
    /// The base popup supplies pnlBase, pnlTop, pnlMid, pnlBottom and labTitle, and
    /// InitializeComponent only resizes and fills them.
    /// </summary>
    public class Czz_Dlg_Config : Czz_PopupBase
    {
        #region Designer variable
        private IContainer components;
        private C1FlexGrid c1FlexGrid1;
        private FlowLayoutPanel flowLayoutPanel1;
        private Czz_Ctl_Button btnCancel;
        private Czz_Ctl_Button btnSave;
        #endregion

        #region Member variable
        /// <summary>
        /// Set in the constructor and read by the Load handler and SaveDisplay. It supplies the
        /// layout to show, the original visibility, the identity to save under and the object that
        /// receives the save.
        /// </summary>
        private Czz_Ctl_DataGrid openerGrid;
        /// <summary>
        /// SaveDisplay reads this by position when a width cell is blank, so its column order must
        /// match the grid's column order.
        /// </summary>
        private DataGridInfo info;
        private String beforeValue = String.Empty;
        #endregion

        #region Constructor

        public Czz_Dlg_Config(Czz_Ctl_DataGrid dataGrid, string userID)
        {
            InitializeComponent();

            // Any exception raised while wiring handlers or loading the icon is caught and
            // dropped, so construction still finishes.
            try
            {
                //버튼 초기화 설정
                btnSave.Click += (s, e) =>
                {
                    // The dialog closes only after Yes and a completed save. No leaves it open for
                    // further edits.
                    if (MessageBox.Show("현재 상태를 저장하시겠습니까?", "알림", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.Yes)
                    {
                        SaveDisplay();
                        this.Close();
                    }
                };

                // Closing here discards every edit, and nothing is written back to the opener.
                btnCancel.Click += (s, e) => { this.Close(); };

                //로드 이벤트
                this.Load += (s, e) => {
                    // Fetching on Load rather than in the constructor reads the opener's layout as
                    // it stands when the dialog is shown.
                    this.info = openerGrid.GetCurrentDataGridInfo();
                    ShowDisplay(this.info);
                };
         
                // This is set after the Load handler is attached, but Load cannot fire before the
                // constructor returns, so the handler always sees it.
                this.openerGrid        = dataGrid;

                //윈도우아이콘
                this.Icon = Milaria.Library.ResourceLibrary.GetBaseResourceIcon("$this.Icon");
            }
            catch (Exception)
            {
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region Designer

        private void InitializeComponent()
        {
            this.c1FlexGrid1 = new C1FlexGrid();
            this.flowLayoutPanel1 = new FlowLayoutPanel();
            this.btnCancel = new Czz_Ctl_Button();
            this.btnSave = new Czz_Ctl_Button();
            this.pnlBase.SuspendLayout();
            this.pnlTop.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            ((ISupportInitialize)(this.c1FlexGrid1)).BeginInit();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBase
            // 
            this.pnlBase.Controls.Add(this.c1FlexGrid1);
            this.pnlBase.Size = new Size(783, 206);
            this.pnlBase.Controls.SetChildIndex(this.pnlBottom, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlMid, 0);
            this.pnlBase.Controls.SetChildIndex(this.c1FlexGrid1, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlTop, 0);
            // 
            // pnlTop
            // 
            this.pnlTop.Size = new Size(783, 40);
            // 
            // labTitle
            // 
            this.labTitle.Size = new Size(99, 16);
            this.labTitle.Text = "그리드 설정";
            // 
            // pnlMid
            // 
            this.pnlMid.Location = new Point(0, 0);
            this.pnlMid.Size = new Size(783, 156);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.flowLayoutPanel1);
            this.pnlBottom.Location = new Point(0, 156);
            this.pnlBottom.Size = new Size(783, 50);
            // 
            // c1FlexGrid1
            // 
            this.c1FlexGrid1.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.c1FlexGrid1.ColumnInfo = "10,1,0,0,0,0,Columns:";
            this.c1FlexGrid1.Location = new Point(6, 46);
            this.c1FlexGrid1.Name = "c1FlexGrid1";
            this.c1FlexGrid1.Rows.DefaultSize = 18;
            this.c1FlexGrid1.Size = new Size(768, 106);
            this.c1FlexGrid1.TabIndex = 0;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btnCancel);
            this.flowLayoutPanel1.Controls.Add(this.btnSave);
            this.flowLayoutPanel1.Dock = DockStyle.Fill;
            this.flowLayoutPanel1.FlowDirection = FlowDirection.RightToLeft;
            this.flowLayoutPanel1.Location = new Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new Size(783, 50);
            this.flowLayoutPanel1.TabIndex = 1;
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = Color.FromArgb(22, 134, 186);
            this.btnCancel.ButtoType = Czz_Ctl_Button.ButtonTypeList.CANCEL;
            this.btnCancel.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnCancel.Cursor = Cursors.Hand;
            this.btnCancel.FlatAppearance.BorderSize = 0;
            this.btnCancel.FlatStyle = FlatStyle.Flat;
            this.btnCancel.Location = new Point(669, 3);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(111, 34);
            this.btnCancel.TabIndex = 2;
            this.btnCancel.Text = "czz_Button1";
            this.btnCancel.UseVisualStyleBackColor = false;
            // 
            // btnSave
            // 
            this.btnSave.BackColor = Color.FromArgb(22, 134, 186);
            this.btnSave.ButtoType = Czz_Ctl_Button.ButtonTypeList.SAVE;
            this.btnSave.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnSave.Cursor = Cursors.Hand;
            this.btnSave.FlatAppearance.BorderSize = 0;
            this.btnSave.FlatStyle = FlatStyle.Flat;
            this.btnSave.Location = new Point(552, 3);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new Size(111, 34);
            this.btnSave.TabIndex = 2;
            this.btnSave.Text = "czz_Button1";
            this.btnSave.UseVisualStyleBackColor = false;
            // 
            // Czz_Dlg_Config
            // 
            this.AutoScaleDimensions = new SizeF(7F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(792, 216);
            this.MinimizeBox = false;
            this.Name = "Czz_Dlg_Config";
            this.Text = "개인설정창";
            this.pnlBase.ResumeLayout(false);
            this.pnlTop.ResumeLayout(false);
            this.pnlTop.PerformLayout();
            this.pnlBottom.ResumeLayout(false);
            ((ISupportInitialize)(this.c1FlexGrid1)).EndInit();
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// The table is transposed: each column of the opener grid becomes one column here, shifted
        /// right by one for the fixed label column. Row 0 holds captions, and rows 1 to 3 hold the
        /// visibility check, width and original index.
        /// </summary>
        private void ShowDisplay(DataGridInfo info)
        {
            #region Flex Grid 초기화

            // Columns are not generated because the cells are filled one by one below, not bound
            // to a data source.
            c1FlexGrid1.AutoGenerateColumns = false;
            c1FlexGrid1.Font = new Font("굴림체", 9);
            c1FlexGrid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle;

            c1FlexGrid1.SelectionMode = SelectionModeEnum.Cell;
            c1FlexGrid1.AllowDragging = AllowDraggingEnum.None;
            c1FlexGrid1.AllowEditing  = true;
            c1FlexGrid1.AllowSorting  = AllowSortingEnum.None;
            // Enter and Tab are given no grid action, so they do not move the selection to another
            // cell.
            c1FlexGrid1.KeyActionEnter = KeyActionEnum.None;
            c1FlexGrid1.KeyActionTab = KeyActionEnum.None;

            c1FlexGrid1.Cols.Frozen = 0;
            c1FlexGrid1.Rows.Fixed = 1;
            c1FlexGrid1.Cols.Fixed = 1;

            // One header row plus the visibility, width and index rows.
            c1FlexGrid1.Rows.Count = 4;
            // One extra column for the fixed label column 0.
            c1FlexGrid1.Cols.Count = info.ColumnList.Count + 1;
            #endregion

            #region Column 초기화
            c1FlexGrid1.Cols[0].Visible = true;
            c1FlexGrid1.Cols[0].Caption = "";
            c1FlexGrid1.Cols[0].AllowResizing = false;
            c1FlexGrid1.Cols[0].TextAlign = TextAlignEnum.CenterCenter;
            c1FlexGrid1.Cols[0].Width = 80;

            for (int i = 0; i < info.ColumnList.Count; i++)
            {
                c1FlexGrid1.Cols[i + 1].Visible = true;
                c1FlexGrid1.Cols[i + 1].Caption = info.ColumnList[i].Caption;
                c1FlexGrid1.Cols[i + 1].AllowResizing = true;
                c1FlexGrid1.Cols[i + 1].Width = 80;
                c1FlexGrid1.Cols[i + 1].TextAlign = TextAlignEnum.CenterCenter;
            }

            c1FlexGrid1.Cols[0].TextAlign = TextAlignEnum.CenterCenter;
            #endregion

            #region Row 초기화
            // Column 0 carries the labels for the visibility, width and index rows.
            c1FlexGrid1[1, 0] = "보이기";
            c1FlexGrid1[2, 0] = "사이즈";
            c1FlexGrid1[3, 0] = "인덱스";

            c1FlexGrid1.Rows[0].TextAlign = TextAlignEnum.CenterCenter;

            // Typing the row as Boolean makes its cells show check boxes, which SetCellCheck sets
            // below.
            c1FlexGrid1.Rows[1].DataType = typeof(Boolean);

            c1FlexGrid1.Rows[2].DataType = typeof(int);
            // The three-digit mask keeps widths at 0 to 999, within the Int16 that SaveDisplay
            // converts to.
            c1FlexGrid1.Rows[2].EditMask = "###";

            // This row is hidden so the index passes through to SaveDisplay without being edited.
            c1FlexGrid1.Rows[3].Visible = false;
            #endregion


            #region ColumnData Binding

            for (int i = 0; i < info.ColumnList.Count; i++)
            {
                // Cols[i].Index is the column's own position, i. The original layout's entry at
                // that position decides whether grid column i + 1 is shown, and a column hidden
                // there cannot be toggled in this dialog.
                int index = c1FlexGrid1.Cols[i].Index;

                c1FlexGrid1.Cols[i + 1].Visible = openerGrid.OriginalInfo.ColumnList[index].Visible;

                if (info.ColumnList[i].Underline)
                {
                    c1FlexGrid1.Cols[i + 1].StyleFixedNew.Font =
                        new Font(this.Font, FontStyle.Underline);
                    // Underlined columns show a grayed box instead of an empty one when hidden.
                    // SaveDisplay counts only Checked as visible, so grayed saves as hidden.
                    c1FlexGrid1.SetCellCheck(1, i + 1, info.ColumnList[i].Visible == true ? CheckEnum.Checked : CheckEnum.TSGrayed);
                }
                else
                {
                    c1FlexGrid1.SetCellCheck(1, i + 1, info.ColumnList[i].Visible == true ? CheckEnum.Checked : CheckEnum.Unchecked);
                }


                // The caption is also written as cell text in row 0, and SaveDisplay reads the
                // caption back from this cell.
                c1FlexGrid1[0, i + 1] = info.ColumnList[i].Caption;
                c1FlexGrid1[2, i + 1] = info.ColumnList[i].Width;
                c1FlexGrid1[3, i + 1] = info.ColumnList[i].Index;
            }

            #endregion
        }

        /// <summary>
        /// Builds a new layout from the grid instead of editing the stored info, so the saved
        /// object holds only the identity fields copied below and the columns read from the grid.
        /// </summary>
        private void SaveDisplay()
        {
            // For an opener with three columns the grid has four columns, so i runs from 1 to 3
            // and produces ColumnList entries 0 to 2.
            DataGridInfo info = new DataGridInfo();

            info.AssemblyName = openerGrid.AssemblyName;
            info.FormName     = openerGrid.FormName;
            info.DataGridName = openerGrid.DataGridName; 

            // The loop starts past the fixed label column, so grid column i maps back to
            // ColumnList[i - 1] in the same order.
            for (int i = c1FlexGrid1.Cols.Fixed; i < c1FlexGrid1.Cols.Count; i++)
            {
                // An empty cell in the index row throws here, before SavePersonalization
                // runs. An empty width cell keeps the column's current width.
                info.ColumnList.Add(new DataGridColumnInfo()
                {
                    Index   = Int32.Parse(c1FlexGrid1[3, i].ToString()),
                    Caption = c1FlexGrid1[0, i].ToString(),
                    Visible = c1FlexGrid1.GetCellCheck(1, i) == CheckEnum.Checked ? true : false,
                    Width   = String.IsNullOrEmpty(Convert.ToString(c1FlexGrid1[2, i])) ? this.info.ColumnList[i - 1].Width : Convert.ToInt16(c1FlexGrid1[2, i].ToString())
                });    
            }

            // The opener receives the whole new layout, and the Save handler closes the dialog
            // after this returns.
            openerGrid.SavePersonalization(info);
        }

        #endregion
    }
}
