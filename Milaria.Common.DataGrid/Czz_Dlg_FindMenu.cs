/*
 * Searches the grid passed to the constructor for the typed text and selects the first cell whose
 * value contains it, ignoring case. Find starts at the first data cell, while next-find, also
 * fired by Enter, starts just after the grid's current cell and wraps around. Hidden rows and
 * columns are skipped, and a message box appears when nothing matches.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Milaria.Common.DataGrid
{
    public class Czz_Dlg_FindMenu : Czz_PopupBase
    {
        #region Designer variable
        private IContainer components;
        private Label labFind;
        private TextBox txtFind;
        private FlowLayoutPanel flowLayoutPanel1;
        private Czz_Ctl_Button btnClose;
        private Czz_Ctl_Button btnNext;
        private Czz_Ctl_Button btnFind;
        #endregion

        #region Member variable
        private Czz_Ctl_DataGrid openerGrid;
        #endregion

        #region Constructor

        public Czz_Dlg_FindMenu(Czz_Ctl_DataGrid dataGrid, string userID)
        {
            InitializeComponent();

            try
            {
                // 찾기는 첫 셀부터, 다음 찾기는 그리드의 현재 셀 다음부터 찾는다.
                btnFind.Click += (s, e) => { FindCell(false); };
                btnNext.Click += (s, e) => { FindCell(true); };
                btnClose.Click += (s, e) => { this.Close(); };

                // The click handlers above read openerGrid only when clicked, so it is already set
                // by then.
                this.openerGrid = dataGrid;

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
            this.labFind = new Label();
            this.txtFind = new TextBox();
            this.flowLayoutPanel1 = new FlowLayoutPanel();
            this.btnClose = new Czz_Ctl_Button();
            this.btnNext = new Czz_Ctl_Button();
            this.btnFind = new Czz_Ctl_Button();
            this.pnlBase.SuspendLayout();
            this.pnlTop.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.flowLayoutPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBase
            // 
            this.pnlBase.Controls.Add(this.labFind);
            this.pnlBase.Controls.Add(this.txtFind);
            this.pnlBase.Size = new Size(414, 136);
            this.pnlBase.Controls.SetChildIndex(this.pnlBottom, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlMid, 0);
            this.pnlBase.Controls.SetChildIndex(this.labFind, 0);
            this.pnlBase.Controls.SetChildIndex(this.txtFind, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlTop, 0);
            // 
            // pnlTop
            // 
            this.pnlTop.Size = new Size(414, 40);
            // 
            // labTitle
            // 
            this.labTitle.Size = new Size(42, 16);
            this.labTitle.Text = "찾기";
            // 
            // pnlMid
            // 
            this.pnlMid.Location = new Point(0, 0);
            this.pnlMid.Size = new Size(414, 86);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.flowLayoutPanel1);
            this.pnlBottom.Location = new Point(0, 86);
            this.pnlBottom.Size = new Size(414, 50);
            // 
            // labFind
            // 
            this.labFind.Location = new Point(10, 52);
            this.labFind.Name = "labFind";
            this.labFind.Size = new Size(70, 21);
            this.labFind.Text = "찾을 내용";
            this.labFind.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // txtFind
            // 
            this.txtFind.Location = new Point(86, 52);
            this.txtFind.Name = "txtFind";
            this.txtFind.Size = new Size(318, 21);
            this.txtFind.TabIndex = 0;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.Controls.Add(this.btnClose);
            this.flowLayoutPanel1.Controls.Add(this.btnNext);
            this.flowLayoutPanel1.Controls.Add(this.btnFind);
            this.flowLayoutPanel1.Dock = DockStyle.Fill;
            this.flowLayoutPanel1.FlowDirection = FlowDirection.RightToLeft;
            this.flowLayoutPanel1.Location = new Point(0, 0);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new Size(414, 50);
            this.flowLayoutPanel1.TabIndex = 1;
            // 
            // btnClose
            // 
            this.btnClose.BackColor = Color.FromArgb(22, 134, 186);
            this.btnClose.ButtoType = Czz_Ctl_Button.ButtonTypeList.CLOSE;
            this.btnClose.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnClose.Cursor = Cursors.Hand;
            this.btnClose.FlatAppearance.BorderSize = 0;
            this.btnClose.FlatStyle = FlatStyle.Flat;
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new Size(111, 34);
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "czz_Button1";
            this.btnClose.UseVisualStyleBackColor = false;
            // 
            // btnNext
            // 
            this.btnNext.BackColor = Color.FromArgb(22, 134, 186);
            this.btnNext.ButtoType = Czz_Ctl_Button.ButtonTypeList.CUSTOM;
            this.btnNext.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnNext.Cursor = Cursors.Hand;
            this.btnNext.FlatAppearance.BorderSize = 0;
            this.btnNext.FlatStyle = FlatStyle.Flat;
            this.btnNext.Name = "btnNext";
            this.btnNext.Size = new Size(111, 34);
            this.btnNext.TabIndex = 2;
            this.btnNext.Text = "다음 찾기";
            this.btnNext.UseVisualStyleBackColor = false;
            // 
            // btnFind
            // 
            this.btnFind.BackColor = Color.FromArgb(22, 134, 186);
            this.btnFind.ButtoType = Czz_Ctl_Button.ButtonTypeList.CUSTOM;
            this.btnFind.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnFind.Cursor = Cursors.Hand;
            this.btnFind.FlatAppearance.BorderSize = 0;
            this.btnFind.FlatStyle = FlatStyle.Flat;
            this.btnFind.Name = "btnFind";
            this.btnFind.Size = new Size(111, 34);
            this.btnFind.TabIndex = 1;
            this.btnFind.Text = "찾기";
            this.btnFind.UseVisualStyleBackColor = false;
            // 
            // Czz_Dlg_FindMenu
            // 
            this.AcceptButton = this.btnNext;
            this.AutoScaleDimensions = new SizeF(7F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(424, 146);
            this.MinimizeBox = false;
            this.Name = "Czz_Dlg_FindMenu";
            this.Text = "찾기";
            this.pnlBase.ResumeLayout(false);
            this.pnlBase.PerformLayout();
            this.pnlTop.ResumeLayout(false);
            this.pnlTop.PerformLayout();
            this.pnlBottom.ResumeLayout(false);
            this.flowLayoutPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// 보이는 데이터 셀을 행 순서로 훑어 찾을 내용이 들어 있는 첫 셀을 선택한다.
        /// 다음 찾기는 현재 셀 다음부터 찾고, 끝에 닿으면 처음부터 다시 찾는다.
        /// </summary>
        private void FindCell(bool fromCurrent)
        {
            string findText = txtFind.Text;
            // Empty text returns at once, with no search and no message.
            if (findText == string.Empty) return;

            // Fixed header rows and columns are left out, so cell numbers cover only the data
            // area.
            int rowFirst = openerGrid.Rows.Fixed;
            int colFirst = openerGrid.Cols.Fixed;
            int cols = openerGrid.Cols.Count - colFirst;
            // With no data rows or columns, cells is 0, the loop is skipped and the not-found
            // message shows.
            int cells = (openerGrid.Rows.Count - rowFirst) * cols;

            // 셀 번호는 데이터 영역 안의 행 우선 순번이다.
            int start = 0;
            if (fromCurrent && openerGrid.Row >= rowFirst && openerGrid.Col >= colFirst)
            {
                // Example: one fixed row and one fixed column in a 5-column grid gives cols 4, and
                // current Row 2, Col 3 gives start 1*4 + 2 + 1 = 7.
                start = (openerGrid.Row - rowFirst) * cols + (openerGrid.Col - colFirst) + 1;
            }

            for (int n = 0; n < cells; n++)
            {
                // The modulo wraps the scan, so each cell is visited once. With cells 12 and start
                // 7, n = 5 reaches cell 0.
                int cell = (start + n) % cells;
                int row = rowFirst + cell / cols;
                int col = colFirst + cell % cols;

                if (!openerGrid.Rows[row].Visible || !openerGrid.Cols[col].Visible) continue;

                object value = openerGrid[row, col];
                if (value != null && value.ToString().IndexOf(findText, StringComparison.OrdinalIgnoreCase) >= 0)
                {
                    openerGrid.Select(row, col);
                    return;
                }
            }

            MessageBox.Show("찾는 내용이 없습니다.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
        }

        #endregion
    }
}
