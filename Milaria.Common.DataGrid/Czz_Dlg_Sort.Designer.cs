namespace Milaria.Common.DataGrid
{
    partial class Czz_Dlg_Sort
    {
        /// <summary>
        /// 필수 디자이너 변수입니다.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 사용 중인 모든 리소스를 정리합니다.
        /// </summary>
        /// <param name="disposing">관리되는 리소스를 삭제해야 하면 true이고, 그렇지 않으면 false입니다.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form 디자이너에서 생성한 코드

        private void InitializeComponent()
        {
            this.btnCancel = new Czz_Ctl_Button();
            this.btnConfirm = new Czz_Ctl_Button();
            this.pnltb = new System.Windows.Forms.TableLayoutPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnDelete = new Czz_Ctl_Button();
            this.btnAdd = new Czz_Ctl_Button();
            this.pnlBase.SuspendLayout();
            this.pnlTop.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlBase
            // 
            this.pnlBase.Controls.Add(this.panel1);
            this.pnlBase.Size = new System.Drawing.Size(514, 353);
            this.pnlBase.Controls.SetChildIndex(this.pnlBottom, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlMid, 0);
            this.pnlBase.Controls.SetChildIndex(this.panel1, 0);
            this.pnlBase.Controls.SetChildIndex(this.pnlTop, 0);
            // 
            // pnlTop
            // 
            this.pnlTop.Controls.Add(this.btnAdd);
            this.pnlTop.Controls.Add(this.btnDelete);
            this.pnlTop.Font = new System.Drawing.Font("굴림", 21F);
            this.pnlTop.Size = new System.Drawing.Size(514, 40);
            this.pnlTop.Controls.SetChildIndex(this.btnDelete, 0);
            this.pnlTop.Controls.SetChildIndex(this.btnAdd, 0);
            this.pnlTop.Controls.SetChildIndex(this.labTitle, 0);
            // 
            // labTitle
            // 
            this.labTitle.Size = new System.Drawing.Size(42, 16);
            this.labTitle.Text = "정렬";
            // 
            // pnlMid
            // 
            this.pnlMid.Location = new System.Drawing.Point(0, 0);
            this.pnlMid.Size = new System.Drawing.Size(514, 303);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.btnCancel);
            this.pnlBottom.Controls.Add(this.btnConfirm);
            this.pnlBottom.Location = new System.Drawing.Point(0, 303);
            this.pnlBottom.Size = new System.Drawing.Size(514, 50);
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.FromArgb(22, 134, 186);
            this.btnCancel.ButtoType = Czz_Ctl_Button.ButtonTypeList.CANCEL;
            this.btnCancel.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnCancel.FlatAppearance.BorderSize = 0;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.Location = new System.Drawing.Point(400, 9);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(111, 34);
            this.btnCancel.TabIndex = 2;
            this.btnCancel.Text = "czz_Button1";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnConfirm
            // 
            this.btnConfirm.BackColor = System.Drawing.Color.FromArgb(22, 134, 186);
            this.btnConfirm.ButtoType = Czz_Ctl_Button.ButtonTypeList.Confirm;
            this.btnConfirm.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnConfirm.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnConfirm.FlatAppearance.BorderSize = 0;
            this.btnConfirm.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnConfirm.Font = new System.Drawing.Font("굴림", 9F);
            this.btnConfirm.Location = new System.Drawing.Point(287, 9);
            this.btnConfirm.Name = "btnConfirm";
            this.btnConfirm.Size = new System.Drawing.Size(111, 34);
            this.btnConfirm.TabIndex = 2;
            this.btnConfirm.Text = "czz_Button1";
            this.btnConfirm.UseVisualStyleBackColor = false;
            this.btnConfirm.Click += new System.EventHandler(this.btnConfirm_Click);
            // 
            // pnltb
            // 
            this.pnltb.AutoScroll = true;
            this.pnltb.AutoSize = true;
            this.pnltb.ColumnCount = 1;
            this.pnltb.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.pnltb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnltb.Location = new System.Drawing.Point(0, 0);
            this.pnltb.Name = "pnltb";
            this.pnltb.RowCount = 1;
            this.pnltb.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.pnltb.Size = new System.Drawing.Size(498, 243);
            this.pnltb.TabIndex = 2;
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.pnltb);
            this.panel1.Location = new System.Drawing.Point(7, 55);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(498, 243);
            this.panel1.TabIndex = 3;
            // 
            // btnDelete
            // 
            this.btnDelete.BackColor = System.Drawing.Color.FromArgb(22, 134, 186);
            this.btnDelete.ButtoType = Czz_Ctl_Button.ButtonTypeList.DELETE;
            this.btnDelete.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnDelete.FlatAppearance.BorderSize = 0;
            this.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnDelete.Location = new System.Drawing.Point(437, 11);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(68, 26);
            this.btnDelete.TabIndex = 2;
            this.btnDelete.Text = "czz_Button1";
            this.btnDelete.UseVisualStyleBackColor = false;
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.BackColor = System.Drawing.Color.FromArgb(22, 134, 186);
            this.btnAdd.ButtoType = Czz_Ctl_Button.ButtonTypeList.ADD;
            this.btnAdd.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.BLUE;
            this.btnAdd.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAdd.Location = new System.Drawing.Point(363, 11);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(68, 26);
            this.btnAdd.TabIndex = 2;
            this.btnAdd.Text = "czz_Button1";
            this.btnAdd.UseVisualStyleBackColor = false;
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // Czz_Dlg_Sort
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(7F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(524, 363);
            this.MinimizeBox = false;
            this.Name = "Czz_Dlg_Sort";
            this.Text = "정렬설정";
            this.pnlBase.ResumeLayout(false);
            this.pnlTop.ResumeLayout(false);
            this.pnlTop.PerformLayout();
            this.pnlBottom.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TableLayoutPanel pnltb;
        private System.Windows.Forms.Panel panel1;
        private Czz_Ctl_Button btnConfirm;
        private Czz_Ctl_Button btnCancel;
        private Czz_Ctl_Button btnAdd;
        private Czz_Ctl_Button btnDelete;
    }
}
