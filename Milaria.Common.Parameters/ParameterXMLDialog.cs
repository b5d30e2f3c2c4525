/*
 * Shows a parameter XML string read-only in a fixed-size modal window. OpenDialog fills the box,
 * blocks until the window closes through OK or its close box, and then disposes the window.
 */
#region Using Directives

using System;
using System.Drawing;
using System.Windows.Forms;

#endregion

namespace Milaria.Common
{
	/// <summary>
	/// 업무 호출 전에 파라미터 XML 을 보여 주는 창 (ShowParameterbeforeSubmit 일 때 호출하는 쪽에서 연다)
	/// </summary>
	public class ParameterXMLDialog : System.Windows.Forms.Form
	{
		#region Controls
		private System.Windows.Forms.TextBox txtXml;
		private System.Windows.Forms.Button btnOK;
		#endregion

		public ParameterXMLDialog()
		{
			InitializeComponent();
		}

		/// <summary>
		/// XML 을 보여 주고, 확인으로 닫을 때까지 기다린다.
		/// </summary>
		public static void OpenDialog(string xml)
		{
			using (ParameterXMLDialog dlg = new ParameterXMLDialog())
			{
				dlg.txtXml.Text = xml;
				dlg.ShowDialog();
			}
		}

		#region Controls
		private void InitializeComponent()
		{
			this.txtXml = new System.Windows.Forms.TextBox();
			this.btnOK = new System.Windows.Forms.Button();
			this.SuspendLayout();
			// 
			// txtXml
			// 
			this.txtXml.Location = new System.Drawing.Point(10, 10);
			this.txtXml.Multiline = true;
			this.txtXml.Name = "txtXml";
			this.txtXml.ReadOnly = true;
			this.txtXml.ScrollBars = System.Windows.Forms.ScrollBars.Both;
			this.txtXml.Size = new System.Drawing.Size(600, 340);
			this.txtXml.TabIndex = 1;
			// 
			// btnOK
			// 
			this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnOK.Location = new System.Drawing.Point(510, 360);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(100, 30);
			this.btnOK.TabIndex = 0;
			this.btnOK.Text = "확인";
			// 
			// ParameterXMLDialog
			// 
			this.AcceptButton = this.btnOK;
			this.ClientSize = new System.Drawing.Size(620, 400);
			this.Controls.Add(this.txtXml);
			this.Controls.Add(this.btnOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "ParameterXMLDialog";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Parameter XML";
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion
	}
}
