/*
 * Plain data classes that Czz_Ctl_DataGrid writes to and reads from each user's JSON layout file
 * and passes to its sort listeners. One DataGridListInfo holds a user ID and one DataGridInfo per
 * grid, keyed by assembly, form and grid name. Each DataGridInfo lists its columns as
 * DataGridColumnInfo.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;


namespace Milaria.Common.DataGrid
{
    #region Column 주요 내용
    public class DataGridListInfo
    {
        public string UserID
        {
            get;
            set;
        }

        /// <summary>
        /// Public fields that start as empty lists, so a newly created object can be filled without
        /// first assigning a list.
        /// </summary>
        public List<DataGridInfo> DataGridList = new List<DataGridInfo>();
    }


    public class DataGridInfo
    {
        public string AssemblyName
        {
            get;
            set;
        }

        public string FormName
        {
            get;
            set;
        }

        public string DataGridName
        {
            get;
            set;
        }
        public List<DataGridColumnInfo> ColumnList = new List<DataGridColumnInfo>();
    }

    /// <summary>
    /// Uses the same three-name key as DataGridInfo. Its column list is the set of sort columns
    /// that the grid extends in OnAfterSort.
    /// </summary>
    public class DataGridSortInfo
    {
        public string AssemblyName
        {
            get;
            set;
        }

        public string FormName
        {
            get;
            set;
        }

        public string DataGridName
        {
            get;
            set;
        }
        public List<DataGridColumnSortInfo> ColumnList = new List<DataGridColumnSortInfo>();
    }

    /// <summary>
    /// 컬럼 한 개의 개인화 정보: Index 는 그리드의 절대 컬럼 위치
    /// </summary>
    public class DataGridColumnInfo
    {
        public string Caption
        {
            get;
            set;
        }

        public bool Visible
        {
            get;
            set;
        }

        public int Width
        {
            get;
            set;
        }

        public int Index
        {
            get;
            set;
        }

        /// <summary>
        /// The grid does not set this when it captures its layout, so it stays 0 in the entries
        /// that capture records.
        /// </summary>
        public int NumIndex
        {
            get;
            set;
        }

        public bool Underline
        {
            get;
            set;
        }

        public SortFlagsSub SortFlagsType
        {
            get;
            set;
        }
    }

    /// <summary>
    /// 정렬 항목 한 개: Index 는 그리드 컬럼 위치, NumIndex 는 정렬 순번
    /// </summary>
    public class DataGridColumnSortInfo
    {
        public string Caption
        {
            get;
            set;
        }

        public int Index
        {
            get;
            set;
        }

        public int NumIndex
        {
            get;
            set;
        }

        public SortFlagsSub SortFlagsType
        {
            get;
            set;
        }
    }

    /// <summary>
    /// 정렬 방향: 헤더 정렬은 Ascending/Descending, 정렬창은 Asc/Desc 를 쓰며 같은 값이다
    /// </summary>
    public enum SortFlagsSub
    {
        Ascending = 0,
        Descending = 1,
        Asc = Ascending,
        Desc = Descending
    }

    #endregion Colummn 주요 내용
}
