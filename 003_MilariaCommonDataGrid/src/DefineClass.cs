using System.Collections.Generic;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;


namespace Milaria.Common.DataGrid
{
    #region Column 주요 내용
    /// <summary>
    /// One file per user: UserID must match the caller's, and DataGridList holds one entry per
    /// assembly, form and grid name.
    /// </summary>
    public class DataGridListInfo
    {
        public string UserID
        {
            get;
            set;
        }

        public List<DataGridInfo> DataGridList = new List<DataGridInfo>();
    }


    /// <summary>
    /// Layout of one grid: the three names form its key, and ColumnList holds columns in ascending
    /// index order.
    /// </summary>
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
    /// Multi-column sort state: at most one entry per column index, in the order columns were first
    /// sorted.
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

    #endregion Colummn 주요 내용
}
