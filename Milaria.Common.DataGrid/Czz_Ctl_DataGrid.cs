/*
 * Extends C1FlexGrid with per-user column layouts, a right-click menu and sort arrows in the
 * header. Personalize first records the grid's starting layout in OriginalInfo. It then applies
 * any saved widths and visibility from a per-user JSON file, kept in a Personal folder beside the
 * application folder. When the form closes, the saved entry is deleted if the layout is unchanged,
 * or replaced with the current layout if it differs. Personalize also runs lazily from OnPaint and
 * on every right-click, and each run rebuilds the context menu from the switches set by
 * StripMenuItem. The file holds one list per user, and each grid's entry is keyed by assembly,
 * form and grid name.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.IO;

//Milaria.UI용
using C1.Win.C1FlexGrid;
using Milaria.Library.GlobalLibrary;
using Milaria.Library;

namespace Milaria.Common.DataGrid
{
    /// <summary>
	/// 데이타 그리드 컨트롤
	/// ( C1FlexGrid 를 Inherits )
	/// </summary>
	public class Czz_Ctl_DataGrid : C1.Win.C1FlexGrid.C1FlexGrid
	{

		#region [ Constructor Member ]

		/// <summary>
		/// 생성자
		/// </summary>
		public Czz_Ctl_DataGrid()
		{
            //속성 세팅
            this.InitGridStyle();
        }
		#endregion //[ Constructor Member ]

        #region [ Event Define ]
        /// <summary>
        /// Selects how strictly CompareDataGridInfo compares. STRUCT checks the three names, the
        /// column count, each column's index and caption, and that no column hidden at the start
        /// has become visible. DATA also requires equal widths and equal visibility.
        /// </summary>
        private enum CompareType
        {
            DATA,
            STRUCT
        }

        /// <summary>
        /// Add writes the given entry in place of any stored entry for this grid. Remove drops that
        /// entry and writes the other entries back.
        /// </summary>
        internal enum SaveType
        {
            Add,
            Remove
        }
        #endregion

        #region [ Event ]

        #region SortSetting
        /// <summary>
        /// Raised through btnConfirm each time OnAfterSort records a column in the multi-column
        /// sort list.
        /// </summary>
        public event SortSet SortSetting;
        public delegate void SortSet(DataGridSortInfo info);
        /// <summary>
        /// Stores the list before raising SortSetting, so a handler that reads DataGridSortInfo
        /// already sees the new list.
        /// </summary>
        internal void btnConfirm(DataGridSortInfo info)
        {
            this.DataGridSortInfo = info;

            if (SortSetting != null)
                SortSetting(info);
        }
        #endregion

        #region ContextMenuOnClick
        public event ContextMenuClick ContextMenuOnClick;
        public delegate void ContextMenuClick(string info);

        /// <summary>
        /// Click handler for the extra items that SetContextMenu adds from StripMenuItem's arrays.
        /// The item's Tag becomes the ContextMenuOnClick argument; an item whose tag is empty or
        /// missing raises nothing.
        /// </summary>
        private void contest(object sender, EventArgs e)
        {
            string addMenu = Convert.ToString(((ToolStripMenuItem)sender).Tag);
            
            if (addMenu == "" || addMenu == null)
            {
                return;
            }

            if(ContextMenuOnClick!=null)
                ContextMenuOnClick(addMenu);
        }
        #endregion

        #endregion

        #region [ Property Define ]

        /// <summary>
        /// Fixed 컬럼의 개인화 여부
        /// </summary>
        [DefaultValue(false), Browsable(false), Category("_Milaria.Value"), Description("Fixed 컬럼의 개인화 여부")]
        public bool IsFixedColPersonalize = false;

        /// <summary>
        /// Set by the first Personalize call and never cleared. Until it is set, Ctrl+F does
        /// nothing and OnPaint keeps trying to personalize.
        /// </summary>
        private bool isCall = false;

        /// <summary>The forms Personalize has been called for (the first call takes OriginalInfo).</summary>
        private readonly HashSet<Form> personalizedForms = new HashSet<Form>();

        /// <summary>
        /// Items built by SetContextMenu. Indexes 0 to 5 are fixed: settings dialog, reset, sort
        /// dialog, find dialog, Excel export and the selection-mode submenu. Caller-supplied items
        /// follow from index 6.
        /// </summary>
        private ToolStripItemCollection _tsiDefaults;
        /// <summary>
        /// Captions and tags for caller-supplied items, stored by StripMenuItem. Each tag is read
        /// at the same position as its caption.
        /// </summary>
        private string[] _addMenu = null;
        private string[] _addMenuTag = null;
        
        #endregion [ Property Define ]

        #region ColumnSort
        /// <summary>
        /// Column that received the last single-column sort arrow. The value 0 is treated as no
        /// earlier sort, and OnEnterCell sets it back to 0.
        /// </summary>
        private int _grdDataCol;
        public DataGridSortInfo DataGridSortInfo
        {
            get { return _DataGridSortInfo; }
            set { _DataGridSortInfo = value; }
        }
        #endregion ColumnSort

        #region [ Member Definition ]

        /// <summary>
        /// 암호화 할 컬럼 지정
        /// </summary>
        [DefaultValue(null), Category("_Milaria.Value"), Description("암호화 할 컬럼 지정"), Browsable(false)]
        public Dictionary<int, Czz_Enum_CryptographyType> CryptCols = new Dictionary<int, Czz_Enum_CryptographyType>();
        /// <summary>
        /// When false, a right-click neither calls Personalize nor shows the menu.
        /// </summary>
        public bool isCallContext = true;

        /// <summary>
        /// 그리드 개인화 사용 여부
        /// </summary>
        [DefaultValue(true), Browsable(false), Category("_Milaria.Value"), Description("그리드 개인화 사용 여부")]
        public bool IsPersonalization = true;

		/// <summary>
		/// 기본설정값을 기록
		/// </summary>
        internal DataGridInfo OriginalInfo = new DataGridInfo();
        
		/// <summary>
		/// 개인화설정값을 기록
		/// </summary>
		internal DataGridInfo PersonalInfo = new DataGridInfo();
        #endregion [ Member Definition ]

        #region Personalize ColumnSort
        private DataGridSortInfo _DataGridSortInfo = new DataGridSortInfo();
        #endregion Personalize ColumnSort

        /// <summary>
        /// 사용자 아이디
        /// </summary>
        internal string UserID = string.Empty;

		/// <summary>
		/// 데이타 그리드명
		/// </summary>
		internal string DataGridName = string.Empty;

		/// <summary>
		/// 폼명
		/// </summary>
		internal string FormName = string.Empty;

		/// <summary>
		/// 폼이 있는 어셈블리명
		/// </summary>
		internal string AssemblyName = string.Empty;

		/// <summary>
		/// 경로 가져오기
		/// </summary>
		private string FolderPath
        {
            get
            {
                // Takes the parent of the startup folder and appends Personal. Example: a startup
                // path of C:\App\Bin gives C:\App\Personal.
                string pathstr = Application.StartupPath;

                int duty;
                duty = pathstr.LastIndexOf(Path.DirectorySeparatorChar);
                pathstr = pathstr.Substring(0, duty);

                return Path.Combine(pathstr, "Personal");
            }
        }

        /// <summary>
        /// 파일명 가져오기
        /// </summary>
        private string FileName
        {
            get
            {
                // Before Personalize sets a user ID, every user shares temp.jsx. A user ID of u01
                // gives u01.jsx.
                if (this.UserID == string.Empty)
                {
                    return "temp.jsx";
                }
                else
                {
                    return this.UserID + ".jsx";
                }
            }
        }

        #region Context Menu Method - Define
        
        private ContextMenuStrip _cmsDisplay = new ContextMenuStrip();

        /// <summary>
        /// Switches for the five fixed items, set by StripMenuItem. A false value hides its item
        /// the next time SetContextMenu runs.
        /// </summary>
        private bool _gridSetting = true;
        private bool _gridSort = true;
        private bool _gridFind = true;
        private bool _gridExcel = true;
        private bool _gridSelect = true;

        #endregion [ Member Definition ]

        #region [ Function Define ]

        /// <summary>
        /// 개인화 설정을 표그리드 목록에 적용시킨다.
        /// </summary>
        public void Personalize(string userID, Form parent)
        {
            // The closing handler is attached and the original layout taken on the first call for a
            // form only; a later call (each right-click) keeps both.
            bool firstCall = personalizedForms.Add(parent);
            // The closing handler compares against OriginalInfo, which is captured only on the
            // first call for this form.
            if (IsPersonalization && firstCall)
            {
                //Form이 종료될때 개인화를 설정.
                parent.FormClosing += (s, e) =>
                {
                    // Null when the grid has no rows; nothing is saved in that case. An empty
                    // OriginalInfo (no rows at the first Personalize) has nothing to compare with.
                    DataGridInfo currentInfo = this.GetCurrentDataGridInfo();
                    if (currentInfo == null || this.OriginalInfo.ColumnList.Count == 0) return;

                    //원본과 비교하여 상이한부분이 있으면 개인화저장
                    if (this.CompareDataGridInfo(this.OriginalInfo, currentInfo, CompareType.DATA))
                    {
                        this.InitPersonalization(); //true이면 개인화파일로 변경사항이 없으에 Json에 원본 데이터 넣기
                        return;
                    }

                    // A difference in width or visibility stores the current layout as this grid's
                    // entry and reapplies it.
                    this.SavePersonalization(currentInfo);
                };
            }

            //사용자ID
            this.UserID = userID;

            // These three names form the key for the grid's entry in the file. They must be set
            // before GetPersonalInfo runs or any save happens.
            this.DataGridName = this.Name;
            this.FormName = parent.Name;
            this.AssemblyName = this.GetAssemblyName(parent);

            //기본설정 정보
            if (firstCall) this.OriginalInfo = this.GetCurrentDataGridInfo() ?? this.OriginalInfo;
            //개인설정 정보
            if (IsPersonalization)
            {
                // Null when no entry matches. A stored entry whose structure no longer matches
                // OriginalInfo is deleted first, so only a compatible layout is ever applied.
                this.PersonalInfo = this.GetPersonalInfo();

                //개인설정이 있으면 표그리드 목록 개인 설정값으로 변경
                if (PersonalInfo != null)
                {
                    // Each stored Index is an absolute grid column, the same number
                    // GetCurrentDataGridInfo recorded, so skipped fixed columns do not shift the
                    // positions.
                    for (int i = 0; i < PersonalInfo.ColumnList.Count; i++)
                    {
                        //인덱스로 칼럼을 찾아서..
                        int _findColIndex = PersonalInfo.ColumnList[i].Index;

                        //칼럼 표시/숨김 여부 설정
                        this.Cols[_findColIndex].Visible = PersonalInfo.ColumnList[i].Visible;

                        //칼럼길이 강제조정
                        this.Cols[_findColIndex].Width = PersonalInfo.ColumnList[i].Width;
                    }
                }
            }

            // Rebuilding here picks up StripMenuItem switches and IsPersonalization values changed
            // since the constructor built the menu.
            SetContextMenu();

            if (!isCall)
            {
                isCall = true;
            }
        }

		/// <summary>
		/// 그리드 정보를 가져온다.
		/// </summary>
		/// <returns></returns>
		internal DataGridInfo GetCurrentDataGridInfo()
		{
			DataGridInfo info = new DataGridInfo();

            try
            {
                info.AssemblyName = this.AssemblyName;
                info.FormName = this.FormName;
                info.DataGridName = this.DataGridName;

                // Captions come from the last fixed row. Rows.Fixed 1 gives row 0 and Rows.Fixed 2
                // gives row 1; with no fixed rows the value -1 is raised to 0 below.
                int fixedRow = this.Rows.Fixed - 1;
                int temp = 0;

                // With Cols.Fixed 1 and IsFixedColPersonalize false, the loop starts at column 1,
                // so the row-header column is neither recorded nor restored.
                if (IsFixedColPersonalize)
                {
                    temp = 0;
                }
                else
                {
                    //0으로 했을시 그리드를 수정할때 줄이 사라지는 현상 생김
                    temp = this.Cols.Fixed;
                }

                if (fixedRow <= 0)
                {
                    fixedRow = 0;
                }

                // A grid with no rows yields null, and callers treat null as nothing to capture or
                // save.
                if (this.Rows.Count <= 0)
                {
                    return null;
                }

                // Columns are added in ascending order, and CompareDataGridInfo relies on that
                // order because it pairs columns by list position.
                for (int c = temp; c < this.Cols.Count; c++)
                {
                    info.ColumnList.Add(
                        new DataGridColumnInfo()
                        {
                            Caption = (this[fixedRow, c] == null ? "" : this[fixedRow, c].ToString()),
                            Visible = this.Cols[c].Visible,
                            Width = this.Cols[c].Width,
                            Index = c,
                            Underline = this.Cols[c].StyleFixedNew.Font.Underline,
                            SortFlagsType = (this.Cols[c].Sort == SortFlags.Descending ? SortFlagsSub.Descending : SortFlagsSub.Ascending)
                        }
                    );
                }
            }
            catch(Exception )
            {
                throw ;
            }

			return info;
		}

		/// <summary>
		/// 개인화 컬럼 정보
		/// </summary>
		/// <returns></returns>
		private DataGridInfo GetPersonalInfo()
		{
			DataGridInfo info = null;

            // Reads the whole user file. A missing or unreadable file gives null, so no personal
            // layout is applied.
            DataGridListInfo listInfo = this.JSONDeserialize(FileName);
            if (listInfo != null)
            {
                info = this.SearchDataGridInfo(listInfo);
                // The structure check is skipped while OriginalInfo is still empty, so in that
                // case the stored entry is accepted as it is.
                if (info != null && this.OriginalInfo.ColumnList.Count > 0 && (this.CompareDataGridInfo(this.OriginalInfo, info, CompareType.STRUCT) == false))
                {
                    // After the outdated entry is deleted, the second call reads the file again,
                    // finds no entry for this grid and returns null, so the recursion ends there.
                    this.InitPersonalization();
                    return this.GetPersonalInfo();
                }
            }

			return info;
		}

		/// <summary>
		/// 개인화 정보를 초기화 한다.
		/// </summary>
		private void InitPersonalization()
		{
            // Removes this grid's entry from the file, then restores OriginalInfo's widths and
            // visibility, so both the grid and the file go back to the starting layout.
            this.SaveDataGridInfo(FileName, this.OriginalInfo, SaveType.Remove);
            this.SetDataGridInfo(this.OriginalInfo);
		}

		/// <summary>
		/// 개인화정보를 저장
		/// </summary>
        internal void SavePersonalization(DataGridInfo info)
		{
            // The file is written before the layout is applied, so a write that throws leaves the
            // grid unchanged.
            this.SaveDataGridInfo(FileName, info, SaveType.Add);
            this.SetDataGridInfo(info);
		}

		/// <summary>
		/// 파일 정보
		/// </summary>
		internal string GetAssemblyName(Control control)
        {
            // Uses the assembly of the control's runtime type, so a form class defined in another
            // assembly reports that assembly's file.
            string fileName = control.GetType().Assembly.Location;

            // Keeps only the file name after the last path separator: C:\App\Bin\Foo.dll gives Foo.dll.
            int filePos = fileName.LastIndexOf(Path.DirectorySeparatorChar) + 1;
            return fileName.Substring(filePos);
        }
        #endregion [ Function Define ]

        #region [ Context Menu Method - Function ]

        /// <summary>
        /// Shows the sort-dialog item only when sorting is not single-column, the same rule
        /// SetContextMenu applies when it builds the menu. It does not consult the sort switch set
        /// by StripMenuItem.
        /// </summary>
        public void SetContextMenuSort()
        {
            if (AllowSorting == AllowSortingEnum.SingleColumn)
            {
                _tsiDefaults[2].Visible = false;
            }
            else
            {
                _tsiDefaults[2].Visible = true;
            }
        }

        private void SetContextMenu()
        {
            // Any exception during the build is swallowed, so neither the constructor nor
            // Personalize fails here.
            try
            {
                #region Context 메뉴
                // The three submenu items set SelectionMode to Row, ListBox and CellRange, in that
                // order.
                ToolStripMenuItem FixedMenu = new ToolStripMenuItem();

                FixedMenu.Text = "영역선택 방식";
                FixedMenu.DropDownItems.AddRange(new ToolStripItem[] {
                    new ToolStripMenuItem("단일행"),
                    new ToolStripMenuItem("다중행"),
                    new ToolStripMenuItem("영역선택")
                });

                // Grid Event Contex Menu Add
                _tsiDefaults = new ToolStripItemCollection(_cmsDisplay, new ToolStripItem[] {
					new ToolStripMenuItem("SHEET 설정" ),
					new ToolStripMenuItem("SHEET 초기화"),
                    new ToolStripMenuItem("SHEET 정렬"),
                    new ToolStripMenuItem("찾기" ),
                    new ToolStripMenuItem("엑셀다운로드"),
                    FixedMenu
                });

                // The settings and reset items both depend on personalization, so they are hidden
                // when it is off or when the setting switch is off.
                if (!IsPersonalization)
                {
                    _tsiDefaults[0].Visible = false;
                    _tsiDefaults[1].Visible = false;
                }
                else if (!_gridSetting)
                {
                    _tsiDefaults[0].Visible = false;
                    _tsiDefaults[1].Visible = false;
                }

                // Besides its switch, the sort-dialog item is hidden whenever AllowSorting is
                // SingleColumn.
                if (!_gridSort || AllowSorting == AllowSortingEnum.SingleColumn)
                {
                    _tsiDefaults[2].Visible = false;
                }

                if (!_gridFind)
                {
                    _tsiDefaults[3].Visible = false;
                }

                if (!_gridExcel)
                {
                    _tsiDefaults[4].Visible = false;
                }

                if (!_gridSelect)
                {
                    _tsiDefaults[5].Visible = false;
                }

                // Extra items are appended after the six fixed ones, so caption i lands at index i
                // + 6 and takes tag i. All of them share the contest handler.
                if (_addMenu != null)
                {
                    for (int i = 0; i < _addMenu.Length; i++)
                    {
                        _tsiDefaults.Add(new ToolStripMenuItem(_addMenu[i], null, this.contest));
                        _tsiDefaults[i + 6].Tag = _addMenuTag[i];
                    }

                }
                #endregion

                #region [ Context Event ]

                // Each rebuild creates new items with new handlers. The dialogs and actions need
                // OriginalInfo to hold columns, which requires a first Personalize call on a grid
                // that has rows.
                _tsiDefaults[0].Click += (s, e) =>
                {
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        Czz_Dlg_Config ConfigDlg = new Czz_Dlg_Config(this, UserID);
                        ConfigDlg.ShowDialog(this);
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };

				// After confirmation, reset does the same as closing the form with an unchanged
				// layout: it deletes the entry and restores OriginalInfo.
				_tsiDefaults[1].Click += (s, e) =>
				{
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        if (MessageBox.Show("데이터그리드를 초기화하시겠습니까?", "알림", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) == DialogResult.Yes)
                        {
                            InitPersonalization();
                        }
                    }
				};

                _tsiDefaults[2].Click += (s, e) =>
                {
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        Czz_Dlg_Sort SortDlg = new Czz_Dlg_Sort(this, UserID);
                        SortDlg.ShowDialog(this);
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };

                _tsiDefaults[3].Click += (s, e) =>
				{
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        Czz_Dlg_FindMenu Find = new Czz_Dlg_FindMenu(this, UserID);
                        Find.ShowDialog(this);
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };

                _tsiDefaults[4].Click += (s, e) =>
				{
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        this.ExcelDown();
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
				};

                FixedMenu.DropDownItems[0].Click += (s, e) =>
                {
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        SelectionMode = SelectionModeEnum.Row;
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };

                FixedMenu.DropDownItems[1].Click += (s, e) =>
				{
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        SelectionMode = SelectionModeEnum.ListBox;
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };

                FixedMenu.DropDownItems[2].Click += (s, e) =>
                {
                    if (OriginalInfo.ColumnList.Count > 0)
                    {
                        SelectionMode = SelectionModeEnum.CellRange;
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }
                };
                #endregion
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Only stores the switches and extra items. They take effect the next time SetContextMenu
        /// runs, which happens on the next Personalize call or right-click.
        /// </summary>
        public void StripMenuItem(bool gridSetting, bool gridSort, bool gridFind, bool gridExcel, bool gridSelect, string[] addMenu, string[] addMenuTag)
        {
            _gridSetting = gridSetting;
            _gridSort = gridSort;
            _gridFind = gridFind;
            _gridExcel = gridExcel;
            _gridSelect = gridSelect;

            _addMenu = addMenu;
            _addMenuTag = addMenuTag;
        }
        #endregion Principle Context Method - Function

        #region [ Function Define #2]

        #region 그리드 스타일 세팅
        /// <summary>
        /// 그리드 스타일 세팅
        /// </summary>
        private void InitGridStyle()
		{
            // Builds the first menu right after styling, so _tsiDefaults exists before any
            // SetContextMenuSort call or right-click.
            UILibrary.SetGridStyle(this);

            SetContextMenu();
        }
        #endregion

        /// <summary>
        /// Sheet 정보 업데이트
        /// </summary>
        internal void SetDataGridInfo(DataGridInfo info)
        {
            // Only visibility and width are applied. Caption, underline and sort direction stored
            // in the info are not restored.
            for (int i = 0; i < info.ColumnList.Count; i++)
            {
                int _findColIndex = info.ColumnList[i].Index;

                //칼럼 표시/숨김 여부 설정
                this.Cols[_findColIndex].Visible = info.ColumnList[i].Visible;

                //컬럼 길이 강제 조정
                this.Cols[_findColIndex].Width = info.ColumnList[i].Width;
            }
        }

        #region Json File 내에 저장된 DataGridInfo 리스트의 AssemblyName, FormName, GridName 과 일치하는 DataGridInfo 찾기
        private DataGridInfo SearchDataGridInfo(DataGridListInfo listInfo)
        {
            DataGridInfo info = null;

            // A file whose stored user ID differs from the current one yields no entry.
            if (listInfo.UserID != this.UserID)
            {
                return null;
            }

            // Returns the first entry that matches all three names; SaveDataGridInfo keeps at most
            // one entry per grid.
            for (int i = 0; i < listInfo.DataGridList.Count; i++)
            {
                if (listInfo.DataGridList[i].AssemblyName == this.AssemblyName 
                    && listInfo.DataGridList[i].FormName == this.FormName 
                    && listInfo.DataGridList[i].DataGridName == this.DataGridName)
                {
                    info = listInfo.DataGridList[i];
                    return info;
                }
            }
            return info;
        }
        #endregion

        #region 현재 폼과 일치하지 않는 DataGridInfo 반환
        private List<DataGridInfo> SearchExceptForDataGridInfo(List<DataGridInfo> listInfo)
        {
            List<DataGridInfo> infoList = new List<DataGridInfo>();

            for (int i = 0; i < listInfo.Count; i++)
            {
                // Keeps each entry that differs in at least one of the three names, so every entry
                // for this grid is dropped, not only the first.
                if (!(listInfo[i].AssemblyName == this.AssemblyName && listInfo[i].FormName == this.FormName && listInfo[i].DataGridName == this.DataGridName))
                {
                    infoList.Add(listInfo[i]);
                }
            }

            return infoList;
        }
        #endregion

        #region 현재 데이터 그리드 정보와  json에 저장된 데이터 정보를 비교
        /// <summary>
        /// Returns true when the two layouts count as the same. Example: original column 3 is
        /// visible at width 80 and the target has it hidden at width 80. STRUCT returns true
        /// because hiding is allowed, while DATA returns false on visibility.
        /// </summary>
        private bool CompareDataGridInfo(DataGridInfo originalInfo, DataGridInfo targetInfo, CompareType compareType)
        {
            if (originalInfo.AssemblyName != targetInfo.AssemblyName)
            {
                return false;
            }

            if (originalInfo.FormName != targetInfo.FormName)
            {
                return false;
            }

            if (originalInfo.DataGridName != targetInfo.DataGridName)
            {
                return false;
            }

            if (originalInfo.ColumnList.Count != targetInfo.ColumnList.Count)
            {
                return false;
            }

            for (int i = 0; i < originalInfo.ColumnList.Count; i++)
            {
                if (originalInfo.ColumnList[i].Index != targetInfo.ColumnList[i].Index)
                {
                    return false;
                }

                if (originalInfo.ColumnList[i].Caption != targetInfo.ColumnList[i].Caption)
                {
                    return false;
                }

                // Showing a column that was hidden at the start fails even a STRUCT check, so a
                // stored layout cannot reveal columns that the form hid.
                if (!originalInfo.ColumnList[i].Visible && targetInfo.ColumnList[i].Visible)
                {
                    return false;
                }

                if (compareType == CompareType.DATA)
                {
                    if (originalInfo.ColumnList[i].Width != targetInfo.ColumnList[i].Width)
                    {
                        return false;
                    }

                    if (originalInfo.ColumnList[i].Visible != targetInfo.ColumnList[i].Visible)
                    {
                        return false;
                    }
                }
            }

            return true;
        }
        #endregion

        #region DataGridInfo를 json 파일에 저장
        internal void SaveDataGridInfo(string fileName, DataGridInfo info, SaveType saveType)
        {
            // The read uses the FileName property while the write uses the fileName argument. The
            // callers shown pass FileName, so both refer to the same file.
            DataGridListInfo listInfo = this.JSONDeserialize(FileName);

            List<DataGridInfo> dataGridInfo;

            if (listInfo != null)
            {
                // Every other grid's entry is kept. A missing or unreadable file starts an empty
                // list, so only this grid's entry is then written.
                dataGridInfo = this.SearchExceptForDataGridInfo(listInfo.DataGridList);
            }
            else
            {
                dataGridInfo = new List<DataGridInfo>();
            }

            if (saveType == SaveType.Add)
            {
                dataGridInfo.Add(info);
                // Entries are ordered by assembly, then form, then grid name, so the file stays
                // sorted whatever order the saves come in.
                dataGridInfo.Sort(delegate (DataGridInfo info1, DataGridInfo info2)
                {
                    int result = info1.AssemblyName.CompareTo(info2.AssemblyName);

                    if (result == 0)
                    {
                        result = info1.FormName.CompareTo(info2.FormName);

                        if (result == 0)
                        {
                            result = info1.DataGridName.CompareTo(info2.DataGridName);
                        }
                    }

                    return result;
                });
            }

            // The current user ID is written with the list, and SearchDataGridInfo checks it on
            // the next read.
            DataGridListInfo newInfo = new DataGridListInfo() { UserID = UserID, DataGridList = dataGridInfo };
            this.JSONSerialize(fileName, newInfo);
        }
        #endregion

        #region DataGridList 객체를 저장할 Json파일을 생성
        internal void JSONSerialize(string fileName, DataGridListInfo listInfo)
        {
            JsonExSerializer.Serializer serializer = new JsonExSerializer.Serializer(typeof(DataGridListInfo));

            if (!Directory.Exists(FolderPath))
            {
                Directory.CreateDirectory(FolderPath);
            }

            string path = Path.Combine(FolderPath, fileName);

            // With append set to false the whole file is overwritten, so the list passed in must
            // hold every entry to be kept.
            using (StreamWriter writer = new StreamWriter(path, false))
            {
                serializer.Serialize(listInfo, writer);
            }
        }
        #endregion

        #region 그리드의 개인화 설정을 읽어들임
        internal DataGridListInfo JSONDeserialize(string fileName)
        {
            JsonExSerializer.Serializer serializer = new JsonExSerializer.Serializer(typeof(DataGridListInfo));

            DataGridListInfo listInfo = null;

            string path = Path.Combine(FolderPath, fileName);
            // Any failure, such as a missing folder or file, denied access or malformed content,
            // returns null. A result of another type also becomes null through the as cast.
            try
            {
                using (StreamReader reader = new StreamReader(path))
                {
                    listInfo = serializer.Deserialize(reader) as DataGridListInfo;
                }
            }
            catch (FileNotFoundException)
            {
                return null;
            }
            catch (System.ComponentModel.Win32Exception)
            {
                return null;
            }
            catch (UnauthorizedAccessException)
            {
                return null;
            }
            catch (Exception)
            {
                return null;
            }
            return listInfo;
        }
        #endregion

        protected override void OnMouseClick(MouseEventArgs e)
        {
            try
            {
                base.OnMouseClick(e);

                // A right-click personalizes again before showing the menu, so a grid whose owning
                // form is only known now is still set up; in the main menu the active MDI child is
                // used as the form, or the grid's own form when no child is open.
                if (isCallContext && e.Button == MouseButtons.Right)
                {
                    //그리드 팝업이 작동하지않을떄 텝닫기전 그리드 평도화
                    if (this.TopLevelControl != null)
                    {
                        if (this.TopLevelControl.Name == "Czz_MainMenu")
                            Personalize(AuthClient.ID_USER, ((Form)this.TopLevelControl).ActiveMdiChild ?? this.FindForm());
                        else
                            Personalize(AuthClient.ID_USER, (Form)this.TopLevelControl);
                    }

                    // The menu is refilled from _tsiDefaults, which the Personalize call above has
                    // just rebuilt, so the items shown reflect the current switches.
                    _cmsDisplay.Items.Clear();

                    ToolStripItemCollection collection = new ToolStripItemCollection(_cmsDisplay, new ToolStripItem[0]);
                    collection.AddRange(_tsiDefaults);

                    _cmsDisplay.Items.AddRange(collection);
                    _cmsDisplay.Show(this, e.Location);
                }
            }
            catch (Exception)
            {
            }
        }
        #region ColumnSort
        /// <summary>
        /// 
        /// </summary>
        /// <param name="e"></param>
        protected override void OnAfterSort(SortColEventArgs e)
        {
            // Single-column mode clears earlier arrows, draws one arrow in the sorted column's
            // header cell in row 0, and lets the base sort stand.
            if (AllowSorting == AllowSortingEnum.SingleColumn)
            {
                 // Every header image in row 0 is cleared once an earlier sort has been recorded;
                 // while _grdDataCol is 0, nothing is cleared.
                 if (this._grdDataCol != 0)
                {
                    for (int iCol = 0; iCol <this.Cols.Count; iCol++)
                    {
                        this.SetCellImage(0, iCol, Properties.Resources.정렬_초기화);
                    }
                }
                if (e.Order == SortFlags.Descending)
                {
                    SetCellImage(0, e.Col, Properties.Resources.정렬_아래);
                }
                else if (e.Order == SortFlags.Ascending)
                {
                    SetCellImage(0, e.Col, Properties.Resources.정렬_위);
                }
                this._grdDataCol = e.Col;
                base.OnAfterSort(e);
            }
            else
            {
                try
                {
                    // In other sorting modes, Cancel is set, the arrow is drawn, and the column's
                    // direction is recorded in DataGridSortInfo before SortSetting listeners
                    // receive the list.
                    e.Cancel = true;

                    if (e.Order == C1.Win.C1FlexGrid.SortFlags.Descending)
                    {
                        this.SetCellImage(0, e.Col, Properties.Resources.정렬_아래);
                    }
                    else if (e.Order == C1.Win.C1FlexGrid.SortFlags.Ascending)
                    {
                        this.SetCellImage(0, e.Col, Properties.Resources.정렬_위);
                    }

                    if (DataGridSortInfo == null)
                    {
                        DataGridSortInfo = new DataGridSortInfo();
                    }

                    // Example: the first descending sort on column 3 adds {Index 3, Descending}. A
                    // later ascending sort on column 3 updates that entry in place instead of
                    // adding a second one.
                    for (int i = 0; i < DataGridSortInfo.ColumnList.Count; i++)
                    {
                        if (e.Col == DataGridSortInfo.ColumnList[i].Index)
                        {
                            DataGridSortInfo.ColumnList[i].SortFlagsType = (e.Order == SortFlags.Descending ? SortFlagsSub.Descending : SortFlagsSub.Ascending);

                            btnConfirm(DataGridSortInfo);
                            base.OnAfterSort(e);
                            return;
                        }
                    }

                    DataGridSortInfo.ColumnList.Add(
                        new DataGridColumnSortInfo()
                        {
                            Index = e.Col,
                            SortFlagsType = (e.Order == SortFlags.Descending ? SortFlagsSub.Descending : SortFlagsSub.Ascending)
                        }
                    );

                    btnConfirm(DataGridSortInfo);
                    base.OnAfterSort(e);
                }
                catch (Exception )
                {
                    throw ;
                }
            }
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="e"></param>
        protected override void OnEnterCell(EventArgs e)
        {
            // When the grid has header rows but no data rows, sort flags and header arrows are
            // reset, so the next data starts unsorted.
            if (Rows.Count == Rows.Fixed && Rows.Count > 0)
            {
                for (int iCol = 0; iCol < this.Cols.Count; iCol++)
                {
                    this.Cols[iCol].Sort = SortFlags.AsDisplayed;
                    this.SetCellImage(0, iCol, null);
                }
                this._grdDataCol = 0;
            }

            base.OnEnterCell(e);
        }
        #endregion ColumnSort

        protected override void OnBeforeFreezeRow(RowColEventArgs e)
        {
            // Freezing is refused while there are no data rows.
            if (Rows.Fixed == Rows.Count)
            {
                e.Cancel = true;
            }
            else
            {
                base.OnBeforeFreezeRow(e);
            }
        }

        private void InitializeComponent()
        {
            this.BeginInit();
            this.SuspendLayout();
            this.Rows.DefaultSize = 22;
            this.EndInit();
            this.ResumeLayout(false);
        }

        /// <summary>
        /// 폼명이 없고 개인화가 호출되지 않았으면 Personalize()를 실행
        /// </summary>
        /// <param name="e"></param>
        protected override void OnPaint(PaintEventArgs e)
        {
            // Paint is the fallback trigger. While the form name is empty and Personalize has not
            // run, each paint after the grid is placed in a top-level control calls it; inside
            // Czz_MainMenu the grid's own form is used.
            if(this.FormName == string.Empty)
                if (this.TopLevelControl != null && isCall == false)
                {
                    //그리드 팝업이 작동하지않을떄 텝닫기전 그리드 평도화
                    if (this.TopLevelControl.Name == "Czz_MainMenu")
                        Personalize(AuthClient.ID_USER, this.FindForm());
                    else
                        Personalize(AuthClient.ID_USER, (Form)this.TopLevelControl);
                }
            base.OnPaint(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            // Ctrl+F opens the find dialog only after Personalize has run and captured columns.
            // The key still reaches the base handler either way.
            if (isCall)
            {
                if (e.Control && e.KeyCode == Keys.F)
                {
                    if (this.OriginalInfo.ColumnList.Count > 0)
                    {
                        using (Czz_Dlg_FindMenu Find = new Czz_Dlg_FindMenu(this, UserID))
                        {
                            Find.ShowDialog(this);
                        }
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }

                }
            }
            base.OnKeyDown(e);
        }

        protected override void OnKeyDownEdit(KeyEditEventArgs e)
        {
            // The same shortcut while a cell editor is open, handled through the editor's key
            // event.
            if (isCall)
            {
                if (e.Control && e.KeyCode == Keys.F)
                {
                    if (this.OriginalInfo.ColumnList.Count > 0)
                    {
                        using (Czz_Dlg_FindMenu Find = new Czz_Dlg_FindMenu(this, UserID))
                        {
                            Find.ShowDialog(this);
                        }
                    }
                    else
                    {
                        MessageBox.Show("데이터그리드 설정 후 Personalize() 함수를 호출해주세요.", "알림", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                    }

                }
            }
            base.OnKeyDownEdit(e);
        }
        #endregion

        #region [ Function Define #3 / 엑셀]
        
        /// <summary>
        /// 엑셀 다운로드
        /// </summary> 
        private void ExcelDown()
        {
            Czz_Ctl_Excel excelObj = new Czz_Ctl_Excel();
            
            try
            {
                // The workbook is made visible and the grid is passed by reference to GridToExcel4
                // in Title_Value_Box mode. Afterwards this.Text goes into cell (1, 1) and the
                // columns are fitted.
                excelObj.Initial(true);
                excelObj.IsExcelVisible = true;
                C1FlexGrid objGrid = new C1FlexGrid();
                objGrid = this;

                excelObj.GridToExcel4("", "", ref objGrid, true, Czz_Ctl_Excel.ExcelDownMode.Title_Value_Box, true, true);

                objGrid = null;

                excelObj.SetCellValue(this.Text, 1, 1);
                excelObj.SheetAutoFit();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                // FinishExcel runs even when the export throws, and the exception then propagates
                // to the menu click.
                excelObj.FinishExcel();
                excelObj = null;
            }
        }
        #endregion [ Function Define #3 / 엑셀]
    }
}
