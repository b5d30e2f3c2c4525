/*
 * Provides a modal dialog for editing one set of database command parameters, each with a name,
 * Direction, Precision, Scale, Size and SqlDbType. On load, ParameterType picks the caption and
 * one of the caller control's parameter collections, and each parameter becomes a ListView item
 * whose text and five sub-items hold those six fields in order. The selected item is mirrored in a
 * two-column grid where row r shows sub-item r-1, and grid edits are written back to the item at
 * _CurrentSelectedLsvItemIndex. Closing with OK rebuilds ParamInfos from the list as comma-joined
 * strings, so callers set CallerControl and ParameterType before showing and read ParamInfos
 * afterwards.
 */
#region Using Directives

using System;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.Xml.Serialization;

using Milaria.Common.DataGrid;

#endregion

namespace Milaria.Common
{
	public class Czzd_ParameterInfo : System.Windows.Forms.Form
	{
		#region Controls
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
		private C1.Win.C1FlexGrid.C1FlexGrid grdInfo;
		private System.Windows.Forms.Button btnUp;
		private System.Windows.Forms.Button btnDown;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.Button btnDelete;
		private System.Windows.Forms.Button btnAdd;
		private System.Windows.Forms.ListView lsvParams;
		public CheckBox chkUseDataTable;
		private Label label1;
		private System.ComponentModel.Container components = null;
		#endregion

		/// <summary>
		/// Position of the ListView item that grid edits and the Size default are written to; it
		/// changes only when SelectedIndexChanged sees a selected item.
		/// </summary>
		private int _CurrentSelectedLsvItemIndex;
		/// <summary>
		/// Collection shown at load; replaced by a new one, or set to null, when the dialog closes
		/// with OK.
		/// </summary>
		private ParametersInfo _Infos;
		private Czz_Ctl_Parameters _CallerControl;
		private ParameterTypeEnum _ParameterType;
		/// <summary>
		/// Set by the OK and Cancel clicks and read in Closing together with DialogResult.
		/// </summary>
		private bool _OKClick;

		public Czzd_ParameterInfo()
		{
			InitializeComponent();
		}

		#region Controls

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if( components != null )
						components.Dispose();
			}
			base.Dispose( disposing );
		}


		/// <summary>
		/// The grid starts with a single header row, which DisplayListParamstoGrid uses to decide
		/// whether titles still need adding; Delete starts disabled until an item is selected.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Czzd_ParameterInfo));
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.grdInfo = new C1.Win.C1FlexGrid.C1FlexGrid();
			this.btnUp = new System.Windows.Forms.Button();
			this.btnDown = new System.Windows.Forms.Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.btnDelete = new System.Windows.Forms.Button();
			this.btnAdd = new System.Windows.Forms.Button();
			this.lsvParams = new System.Windows.Forms.ListView();
			this.chkUseDataTable = new System.Windows.Forms.CheckBox();
			this.label1 = new System.Windows.Forms.Label();
			((System.ComponentModel.ISupportInitialize)(this.grdInfo)).BeginInit();
			this.SuspendLayout();
			// 
			// btnOK
			// 
			this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnOK.Location = new System.Drawing.Point(402, 365);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(101, 30);
			this.btnOK.TabIndex = 0;
			this.btnOK.Text = "확인";
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(510, 365);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(100, 30);
			this.btnCancel.TabIndex = 1;
			this.btnCancel.Text = "취소";
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// grdInfo
			// 
			this.grdInfo.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None;
			this.grdInfo.BackColor = System.Drawing.SystemColors.Window;
			this.grdInfo.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D;
			this.grdInfo.Location = new System.Drawing.Point(348, 10);
			this.grdInfo.Name = "grdInfo";
			this.grdInfo.Rows.Count = 1;
			this.grdInfo.ScrollBars = System.Windows.Forms.ScrollBars.None;
			this.grdInfo.Size = new System.Drawing.Size(270, 285);
			this.grdInfo.Styles = new C1.Win.C1FlexGrid.CellStyleCollection("Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}\tHigh" +
				"light{BackColor:Highlight;ForeColor:HighlightText;}\tSearch{BackColor:Highlight;F" +
				"oreColor:HighlightText;}\tFrozen{BackColor:LightBlue;}\tEmptyArea{BackColor:AppWo" +
				"rkspace;Border:Flat,1,ControlDarkDark,Both;}\tGrandTotal{BackColor:Black;ForeColo" +
				"r:White;}\tSubtotal0{BackColor:ControlDarkDark;ForeColor:White;}\tSubtotal1{BackC" +
				"olor:ControlDarkDark;ForeColor:White;}\tSubtotal2{BackColor:ControlDarkDark;ForeCo" +
				"lor:White;}\tSubtotal3{BackColor:ControlDarkDark;ForeColor:White;}\tSubtotal4{Back" +
				"Color:ControlDarkDark;ForeColor:White;}\tSubtotal5{BackColor:ControlDarkDark;ForeC" +
				"olor:White;}\t");
			this.grdInfo.TabIndex = 3;
			this.grdInfo.Tree.LineColor = System.Drawing.Color.FromArgb(((System.Byte)(128)), ((System.Byte)(128)), ((System.Byte)(128)));
			this.grdInfo.Tree.NodeImageCollapsed = ((System.Drawing.Image)(resources.GetObject("grdInfo.Tree.NodeImageCollapsed")));
			this.grdInfo.Tree.NodeImageExpanded = ((System.Drawing.Image)(resources.GetObject("grdInfo.Tree.NodeImageExpanded")));
			this.grdInfo.ComboCloseUp += new C1.Win.C1FlexGrid.RowColEventHandler(this.grdInfo_ComboCloseUp);
			this.grdInfo.BeforeRowColChange += new C1.Win.C1FlexGrid.RangeEventHandler(this.grdInfo_BeforeRowColChange);
			this.grdInfo.AfterEdit += new C1.Win.C1FlexGrid.RowColEventHandler(this.grdInfo_AfterEdit);
			// 
			// btnUp
			// 
			this.btnUp.Font = new System.Drawing.Font("Gulim", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(129)));
			this.btnUp.Location = new System.Drawing.Point(294, 10);
			this.btnUp.Name = "btnUp";
			this.btnUp.Size = new System.Drawing.Size(41, 50);
			this.btnUp.TabIndex = 5;
			this.btnUp.Text = "↑";
			this.btnUp.Click += new System.EventHandler(this.btnUp_Click);
			// 
			// btnDown
			// 
			this.btnDown.Font = new System.Drawing.Font("Gulim", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(129)));
			this.btnDown.Location = new System.Drawing.Point(294, 75);
			this.btnDown.Name = "btnDown";
			this.btnDown.Size = new System.Drawing.Size(41, 55);
			this.btnDown.TabIndex = 6;
			this.btnDown.Text = "↓";
			this.btnDown.Click += new System.EventHandler(this.btnDown_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Location = new System.Drawing.Point(10, 350);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(608, 4);
			this.groupBox1.TabIndex = 7;
			this.groupBox1.TabStop = false;
			// 
			// btnDelete
			// 
			this.btnDelete.Enabled = false;
			this.btnDelete.Location = new System.Drawing.Point(145, 310);
			this.btnDelete.Name = "btnDelete";
			this.btnDelete.Size = new System.Drawing.Size(100, 30);
			this.btnDelete.TabIndex = 9;
			this.btnDelete.Text = "제거";
			this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
			// 
			// btnAdd
			// 
			this.btnAdd.Location = new System.Drawing.Point(35, 310);
			this.btnAdd.Name = "btnAdd";
			this.btnAdd.Size = new System.Drawing.Size(99, 30);
			this.btnAdd.TabIndex = 8;
			this.btnAdd.Text = "추가";
			this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
			// 
			// lsvParams
			// 
			this.lsvParams.Font = new System.Drawing.Font("Gulim", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((System.Byte)(129)));
			this.lsvParams.FullRowSelect = true;
			this.lsvParams.Location = new System.Drawing.Point(10, 10);
			this.lsvParams.MultiSelect = false;
			this.lsvParams.Name = "lsvParams";
			this.lsvParams.Size = new System.Drawing.Size(272, 285);
			this.lsvParams.TabIndex = 10;
			this.lsvParams.UseCompatibleStateImageBehavior = false;
			this.lsvParams.View = System.Windows.Forms.View.List;
			this.lsvParams.SelectedIndexChanged += new System.EventHandler(this.lsvParams_SelectedIndexChanged);
			// 
			// chkUseDataTable
			// 
			this.chkUseDataTable.Enabled = false;
			this.chkUseDataTable.Location = new System.Drawing.Point(360, 314);
			this.chkUseDataTable.Name = "chkUseDataTable";
			this.chkUseDataTable.Size = new System.Drawing.Size(245, 21);
			this.chkUseDataTable.TabIndex = 11;
			this.chkUseDataTable.Text = "Value지정을 위해 DataTable사용";
			this.chkUseDataTable.Visible = false;
			// 
			// label1
			// 
			this.label1.BackColor = System.Drawing.SystemColors.Info;
			this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.label1.Font = new System.Drawing.Font("Gulim", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(129)));
			this.label1.ForeColor = System.Drawing.SystemColors.ActiveCaption;
			this.label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft;
			this.label1.Location = new System.Drawing.Point(10, 361);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(374, 34);
			this.label1.TabIndex = 12;
			this.label1.Text = "Value지정을 위해 DataTable을 지정하시면 Parameter의 Value가 DataTable의 값들로 지정됩니" +
				"다!";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.label1.Visible = false;
			// 
			// Czzd_ParameterInfo
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(6, 14);
			this.ClientSize = new System.Drawing.Size(628, 404);
			this.ControlBox = false;
			this.Controls.Add(this.label1);
			this.Controls.Add(this.chkUseDataTable);
			this.Controls.Add(this.lsvParams);
			this.Controls.Add(this.btnDelete);
			this.Controls.Add(this.btnAdd);
			this.Controls.Add(this.groupBox1);
			this.Controls.Add(this.btnDown);
			this.Controls.Add(this.btnUp);
			this.Controls.Add(this.grdInfo);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "czzd_ParameterInfo";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Paramter형식 지정";
			this.Load += new System.EventHandler(this.czzd_ParameterInfo_Load);
			this.Closing += new System.ComponentModel.CancelEventHandler(this.czzd_ParameterInfo_Closing);
			((System.ComponentModel.ISupportInitialize)(this.grdInfo)).EndInit();
			this.ResumeLayout(false);

		}

		#endregion
	
		#region Public Properties
		/// <summary>
		/// For any ParameterType handled in Load, a value set before showing is overwritten; after
		/// an OK close it holds the rebuilt collection or null.
		/// </summary>
		public ParametersInfo ParamInfos
		{
			get { return this._Infos; }
			set { this._Infos = value; }
		}

		/// <summary>
		/// Must be set before the form loads whenever ParameterType matches a case in Load, since
		/// Load reads its collections.
		/// </summary>
		public Czz_Ctl_Parameters CallerControl
		{
			get { return this._CallerControl; }
			set { this._CallerControl = value; }
		}		

		/// <summary>
		/// Chooses the caption and the caller's collection in Load; a value outside the cases keeps
		/// whatever ParamInfos the caller supplied.
		/// </summary>
		public ParameterTypeEnum ParameterType
		{
			get { return this._ParameterType; }
			set { this._ParameterType = value; }
		}

		#endregion

		#region Form Eventse
		private void czzd_ParameterInfo_Load(object sender, System.EventArgs e)
		{
			this.Show();
			
			switch (this.ParameterType)
			{
				case ParameterTypeEnum.Select	:
					this.Text = "조회 파라미터 지정";
					this.ParamInfos = this.CallerControl.SelectParameters;
					break;
				case ParameterTypeEnum.Insert	:
					this.Text = "입력 파라미터 지정";
					this.ParamInfos = this.CallerControl.InsertParameters;
					break;
				case ParameterTypeEnum.Delete	:
					this.Text = "삭제 파라미터 지정";
					this.ParamInfos = this.CallerControl.DeleteParameters;
					break;
				case ParameterTypeEnum.Update	:
					this.Text = "수정 파라미터 지정";
					this.ParamInfos = this.CallerControl.UpdateParameters;
					break;
				case ParameterTypeEnum.Execute	:
					this.Text = "실행 파라미터 지정";
					this.ParamInfos = this.CallerControl.ExecuteParameters;
					break;
				case ParameterTypeEnum.Data		:
					this.Text = "사용자정의 파라미터 지정";
					this.ParamInfos = this.CallerControl.CustomParameters;
					break;
				default :
					break;
			} 

			// With a non-empty collection this fills the list and shows item 0 in the grid before
			// any selection exists.
			this.DisplayParametersInfo();
			
			// Selecting the first item sets the current index used by grid edits.
			if(this.lsvParams.Items.Count > 0)
			{
				this.lsvParams.Items[0].Selected = true;
				this.lsvParams.Select();
			}
		}

		private void czzd_ParameterInfo_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{
			// Closes any open cell editor before the list is read, so a value still being typed is
			// included in what gets written back.
			this.grdInfo.FinishEditing();

			try
			{
				// _OKClick is set by the OK button's Click; under Mono that Click runs after Closing,
				// so the OK result counts too. Cancel or any other way of closing writes nothing.
				if (this._OKClick || this.DialogResult == DialogResult.OK)
				{
					if (this.lsvParams.Items.Count > 0)
					{
						if (this._Infos != null) 
							this._Infos.Clear();
						// The list, not the previous collection, is the source of the result, so
						// removed or reordered items are reflected.
						this._Infos = new ParametersInfo();

						// Each item becomes one comma-joined string in the order name, Direction,
						// Precision, Scale, Size, SqlDbType, with a trailing comma. For example
						// "@Parameter0,Input,0,0,50,VarChar,".
						foreach (ListViewItem li in this.lsvParams.Items)
						{
							StringBuilder sbItem = new StringBuilder();
							// SubItems includes the item's own text as entry 0, which is why the
							// name comes first in each string.
							foreach (ListViewItem.ListViewSubItem lsi in this.lsvParams.Items[li.Index].SubItems)
							{
								sbItem.Append(lsi.Text);
								sbItem.Append(",");
							}
							this._Infos.Add(sbItem.ToString());
						}
					}
					else
					{
						// An empty list clears the collection and leaves _Infos null rather than
						// empty.
						if (this._Infos != null)
						{
							this._Infos.Clear();
							this._Infos = null;
							
						}
					}
				}
			}
			catch (Exception exp)
			{
				// The message is shown first, then the exception is rethrown to the caller.
				MessageBox.Show(exp.Message);
				throw exp;
			}
		}
		#endregion
		
		#region Methods - Common
		/// <summary>
		/// Sub-items are added in the same order AddParamtoInfo uses for defaults, so indices line
		/// up with grid rows for loaded and new items alike.
		/// </summary>
		private void DisplayParametersInfo()
		{
			// A null or empty collection leaves the list empty and the grid with only its header.
			if (this._Infos !=null)
			{
				if (this._Infos.Count > 0)
				{
					// Clearing first keeps a repeated call from appending duplicates.
					this.lsvParams.Items.Clear();
					foreach(ParameterInfo pi in this._Infos)
					{
						ListViewItem li = new ListViewItem(pi.Name);
						string[] subItems = {pi.Direction.ToString(),pi.Precision.ToString(),pi.Scale.ToString(),pi.Size.ToString(),pi.SqlDbType.ToString()};
						li.SubItems.AddRange(subItems);
						this.lsvParams.Items.Add(li);
					}
					this.DisplayListParamstoGrid(0);
				}
			}
		}

		/// <summary>
		/// Row order here must match the sub-item order, because AfterEdit maps grid row r to
		/// sub-item r-1.
		/// </summary>
		private void SetGridTitle()
		{
			this.grdInfo.AddItem("ParameterName");
			this.grdInfo.AddItem("Direction");
			this.grdInfo.AddItem("Precision");
			this.grdInfo.AddItem("Scale");
			this.grdInfo.AddItem("Size");
			this.grdInfo.AddItem("SqlDbType");
		}
		#endregion

		#region Methods - 

		private void AddParamtoList(int index)
		{
			// The name comes from the current item count. With 3 items the new one is
			// "@Parameter3", so after a removal it can repeat an existing name.
			ListViewItem li = new ListViewItem("@Parameter" + index.ToString());
			this.lsvParams.Items.Add(li);
		}

		private void AddParamtoInfo(int index)
		{
			// Must run after AddParamtoList, because it indexes the item just added. The defaults
			// match grid rows 2 to 6.
			string[] subItems = {"Input","0","0","50","VarChar"};
			this.lsvParams.Items[index].SubItems.AddRange(subItems);
		}

		/// <summary>
		/// index must be a valid ListView position; every sub-item of that item is written, so an
		/// item with six entries fills rows 1 to 6.
		/// </summary>
		private void DisplayListParamstoGrid(int index)
		{

			// The grid starts with only its header row. Titles are added once, giving rows 1 to 6
			// in column 0, and values go in column 1.
			if (this.grdInfo.Rows.Count == 1)
				this.SetGridTitle();

			this.GridEventEnabled(false);

			int cnt = 1;
			// Sub-item k goes to grid row k+1. Sub-item 0 is the name, so it goes to row 1, and
			// SqlDbType goes to row 6.
			foreach (ListViewItem.ListViewSubItem lsi in this.lsvParams.Items[index].SubItems)
			{
				this.grdInfo.SetData(cnt, 1, lsi.Text);
				
				cnt++;
			}

			this.GridEventEnabled(true);

		}

		private void GridEventEnabled(bool boolean)
		{
		}
		#endregion

		#region Controls Events
		/// <summary>
		/// With items still present but none selected, the grid keeps the last item shown and the
		/// current index stays as it was.
		/// </summary>
		private void lsvParams_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			// Closes any open editor before _CurrentSelectedLsvItemIndex moves, so an edit in
			// progress never writes into the newly selected item.
			this.grdInfo.FinishEditing(false);
			if (this.lsvParams.SelectedItems.Count > 0)
			{
				this._CurrentSelectedLsvItemIndex = this.lsvParams.SelectedItems[0].Index;
				this.btnDelete.Enabled	= true;
				this.btnUp.Enabled		= true;
				this.btnDown.Enabled	= true;
				
				
				DisplayListParamstoGrid(this._CurrentSelectedLsvItemIndex);
			}
			else if (this.lsvParams.Items.Count == 0)
			{
				// Dropping back to the header row removes the titles too, so the next display
				// re-adds them through SetGridTitle.
				this.grdInfo.Rows.Count = 1;
				this.btnDelete.Enabled	= false;
                this.btnUp.Enabled		= false;
				this.btnDown.Enabled	= false;
				
			}
		}	
		#endregion

		#region Grids Events
		/// <summary>
		/// The editor settings are chosen from the cell about to become current, before any edit
		/// starts in it.
		/// </summary>
		private void grdInfo_BeforeRowColChange(object sender, C1.Win.C1FlexGrid.RangeEventArgs e)
		{
			// Every value sits in column 1, so its ComboList and EditMask are reset for each row
			// entered. An empty ComboList gives a plain text editor.
			switch (e.NewRange.c1) 
			{
				// Column 0 holds titles, so its editor settings are not changed.
				case 0:
					break;
				case 1:
					switch (e.NewRange.r1)
					{
						case 1: //파라미터명
							this.grdInfo.Cols[1].ComboList = "";
							this.grdInfo.Cols[1].EditMask = null;
							break;
						case 2: //Direction
							this.grdInfo.Cols[1].EditMask = null;
							this.grdInfo.Cols[1].ComboList = "Input|Output|InputOutput|ReturnValue";
							break;
						case 3: //Precision
							this.grdInfo.Cols[1].ComboList = "";
							this.grdInfo.Cols[1].EditMask = null;
							break;
						case 4: //Scale
							this.grdInfo.Cols[1].ComboList = "";
							this.grdInfo.Cols[1].EditMask = null;
							break;
						case 5: //Size
							this.grdInfo.Cols[1].ComboList = "";
							// Size accepts at most four digits.
							this.grdInfo.Cols[1].EditMask = "9999";
							break;
						case 6: //SqlDbType
							this.grdInfo.Cols[1].EditMask = null;
							this.grdInfo.Cols[1].ComboList =      "BigInt|Binary|Bit|Char|DateTime|Decimal|Float|Image|Int|Money|NChar|NText"+
								"|NVarChar|Real|UniqueIdentifier|SmallDateTime|SmallInt|SmallMoney|Text" +
								"|Timestamp|TinyInt|VarBinary|VarChar|Variant";
							break;
						default:break;
					}
					break;
				default :break;
			}
		}

		/// <summary>
		/// Runs when a drop-down closes, so the Size default follows a SqlDbType choice made from
		/// the list.
		/// </summary>
		private void grdInfo_ComboCloseUp(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
		{
			// Picking a SqlDbType in row 6 overwrites Size in row 5 with a default for that type.
			// For example, Int sets 4, Text sets 256, and any type not listed sets 50.
			if(e.Row == 6)
			{
				if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="VarChar")
				{
					this.grdInfo.SetData(5,1,"50");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="BigInt")
				{
					this.grdInfo.SetData(5,1,"8");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Bit")
				{
					this.grdInfo.SetData(5,1,"1");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="DateTime")
				{
					this.grdInfo.SetData(5,1,"8");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="SmallDateTime")
				{
					this.grdInfo.SetData(5,1,"4");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Decimal")
				{
					this.grdInfo.SetData(5,1,"9");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Float")
				{
					this.grdInfo.SetData(5,1,"8");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Int")
				{
					this.grdInfo.SetData(5,1,"4");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Money")
				{
					this.grdInfo.SetData(5,1,"8");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Real")
				{
					this.grdInfo.SetData(5,1,"4");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="SmallInt")
				{
					this.grdInfo.SetData(5,1,"2");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="SmallMoney")
				{
					this.grdInfo.SetData(5,1,"4");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="TinyInt")
				{
					this.grdInfo.SetData(5,1,"1");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="UniqueIdentifier")
				{
					this.grdInfo.SetData(5,1,"16");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Text")
				{
					this.grdInfo.SetData(5,1,"256");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="Char")
				{
					this.grdInfo.SetData(5,1,"10");
				}
				else if(this.grdInfo.GetData(e.Row,e.Col).ToString()=="UniqueIdentifier")
				{
					this.grdInfo.SetData(5,1,"16");
				}
				else
				{
					this.grdInfo.SetData(5,1,"50");
				}
				// Grid row 5 maps to sub-item 4, so picking Bit on the second item sets that
				// item's Size text to "1".
				this.lsvParams.Items[this._CurrentSelectedLsvItemIndex].SubItems[4].Text = this.grdInfo.GetData(5,1).ToString();
			}
		}

		/// <summary>
		/// Row 1 writes sub-item 0, which is the item's own text, so editing the name renames the
		/// ListView entry.
		/// </summary>
		private void grdInfo_AfterEdit(object sender, C1.Win.C1FlexGrid.RowColEventArgs e)
		{
			// Values are stored as text, matching what DisplayListParamstoGrid and ComboCloseUp
			// put into the grid.
			string val = (string)this.grdInfo.GetData(e.Row,e.Col);
			// Grid row r maps back to sub-item r-1, the reverse of DisplayListParamstoGrid. The
			// target is the item recorded at the last selection change.
			this.lsvParams.Items[this._CurrentSelectedLsvItemIndex].SubItems[e.Row-1].Text = val;
		}

		#endregion
		
		#region Buttons
		
		/// <summary>
		/// Appends a parameter with default settings at the end of the list, shows it in the grid
		/// and selects it.
		/// </summary>
		private void btnAdd_Click(object sender, System.EventArgs e)
		{
			GridEventEnabled(false);
			// The current count is the position the new item will take, so it serves as both its
			// index and the number in its name.
			int index = this.lsvParams.Items.Count;
			this.AddParamtoList(index);
			this.AddParamtoInfo(index);
			this.DisplayListParamstoGrid(index);
			GridEventEnabled(true);

			
			// Selecting the new item raises SelectedIndexChanged, which records its index as
			// current.
			this.lsvParams.Items[index].Selected = true;
		}

		/// <summary>
		/// Removes the selected parameter and moves the selection to a neighbouring item.
		/// </summary>
		private void btnDelete_Click(object sender, System.EventArgs e)
		{
			if(this.lsvParams.SelectedItems.Count > 0)
			{
				this.lsvParams.SelectedItems[0].Remove();
				this.lsvParams.SelectedItems.Clear();
				
				// After removal, the selection moves to the item above the removed one, or to the
				// first item if the top one was removed.
				if (this._CurrentSelectedLsvItemIndex > 0)
				{
					this.lsvParams.Items[this._CurrentSelectedLsvItemIndex-1].Selected = true;
				}
				else 
				{
					if (this.lsvParams.Items.Count>0)
					{
						this.lsvParams.Items[0].Selected = true;
					}
				}
			}
		}

		/// <summary>
		/// Swaps the selected item with the one above by removing it and inserting it one place
		/// earlier; with item 3 selected it lands at 2.
		/// </summary>
		private void btnUp_Click(object sender, System.EventArgs e)
		{	
			// Moving an item is a remove and re-insert one slot higher. The top item cannot move
			// up.
			if (this.lsvParams.SelectedItems.Count > 0 && this.lsvParams.SelectedItems[0].Index > 0 && this.lsvParams.Items.Count >1)
			{
				// The target position is taken before Remove, while Index still refers to the
				// item's place in the list.
				int index = this.lsvParams.SelectedItems[0].Index -1;
				ListViewItem li = this.lsvParams.SelectedItems[0];

				this.lsvParams.SelectedItems[0].Remove();
				this.lsvParams.Items.Insert(index, li);
			}
		}

		/// <summary>
		/// Moves the selected item one slot lower; the last item cannot move down.
		/// </summary>
		private void btnDown_Click(object sender, System.EventArgs e)
		{
			if (this.lsvParams.SelectedItems.Count > 0 && this.lsvParams.SelectedItems[0].Index < this.lsvParams.Items.Count-1 && this.lsvParams.Items.Count >1)
			{
				// Computed before removal: with four items, removing position 1 shifts later items
				// up, and inserting at 2 places the item after the one that followed it.
				int index = this.lsvParams.SelectedItems[0].Index + 1;
				ListViewItem li = this.lsvParams.SelectedItems[0];

				this.lsvParams.SelectedItems[0].Remove();
				this.lsvParams.Items.Insert(index, li);
			}
		}
		
		/// <summary>
		/// The button's DialogResult closes the form; this flag lets Closing treat the close as an
		/// OK.
		/// </summary>
		private void btnOK_Click(object sender, System.EventArgs e)
		{
			this._OKClick = true;
		}

		/// <summary>
		/// Clears the flag so Closing writes nothing even if it was set earlier.
		/// </summary>
		private void btnCancel_Click(object sender, System.EventArgs e)
		{
			this._OKClick = false;
		}
		#endregion
	}

	/// <summary>
	/// Handler signature taking a SetParameterEventArgs; no member of this class raises an event of
	/// this type.
	/// </summary>
	public delegate void SetParameterEventHandler(object sender, SetParameterEventArgs e);
}
