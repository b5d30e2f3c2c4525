// Stand-in for the Excel download control Milaria.Common.Czz_Ctl_Excel (Excel interop can't be had here).
// It holds only the members Czz_Ctl_DataGrid.ExcelDown calls, written from that caller: the grid's visible cells
// go into one sheet, and FinishExcel writes the sheet as a CSV file (UTF-8 with BOM, which Excel opens as is).
// The file is the first GridToExcel4 argument when it names one, else Excel_<time>.csv; a bare name goes to the
// Desktop, or to the temp folder when there is no Desktop.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using C1.Win.C1FlexGrid;

namespace Milaria.Common
{
    public class Czz_Ctl_Excel
    {
        /// <summary>
        /// Title_Value_Box: row 1 holds the title, the grid's header and data rows follow from row 2.
        /// </summary>
        public enum ExcelDownMode
        {
            Title_Value_Box
        }

        // Sheet cells, 1-based rows and columns as in Excel; a missing cell is empty.
        private List<List<string>> _Sheet = new List<List<string>>();
        private string _FileName = string.Empty;

        public bool IsExcelVisible { get; set; }

        public Czz_Ctl_Excel()
        {
        }

        /// <summary>
        /// Starts an empty sheet.
        /// </summary>
        public void Initial(bool bVisible)
        {
            IsExcelVisible = bVisible;
            _Sheet = new List<List<string>>();
        }

        /// <summary>
        /// Copies the grid's visible rows (header rows included) and visible data columns into the sheet. The three
        /// flags are layout options of the spreadsheet (borders, formats) that a CSV file does not keep.
        /// </summary>
        public void GridToExcel4(string fileName, string sheetName, ref C1FlexGrid grid, bool bOption1, ExcelDownMode mode, bool bOption2, bool bOption3)
        {
            _FileName = fileName ?? string.Empty;

            SetCellValue(sheetName == null || sheetName == string.Empty ? Path.GetFileNameWithoutExtension(_FileName) : sheetName, 1, 1);

            int row = 2;
            for (int r = 0; r < grid.Rows.Count; r++)
            {
                if (!grid.Rows[r].Visible) continue;

                int col = 1;
                for (int c = grid.Cols.Fixed; c < grid.Cols.Count; c++)
                {
                    if (!grid.Cols[c].Visible) continue;

                    object value = grid[r, c];
                    SetCellValue(value == null ? string.Empty : value.ToString(), row, col);
                    col++;
                }
                row++;
            }
        }

        public void SetCellValue(string value, int row, int col)
        {
            while (_Sheet.Count < row) _Sheet.Add(new List<string>());
            List<string> cells = _Sheet[row - 1];
            while (cells.Count < col) cells.Add(string.Empty);
            cells[col - 1] = value ?? string.Empty;
        }

        /// <summary>
        /// Column widths are not kept in a CSV file.
        /// </summary>
        public void SheetAutoFit()
        {
        }

        /// <summary>
        /// Writes the sheet to its file; an empty sheet writes nothing.
        /// </summary>
        public void FinishExcel()
        {
            if (_Sheet.Count == 0) return;

            string name = _FileName == string.Empty ? "Excel_" + DateTime.Now.ToString("yyyyMMddHHmmssfff") : _FileName;
            if (Path.GetExtension(name) == string.Empty) name += ".csv";

            string path = name;
            if (!Path.IsPathRooted(name))
            {
                string folder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory);
                if (folder == string.Empty || !Directory.Exists(folder)) folder = Path.GetTempPath();
                path = Path.Combine(folder, name);
            }

            using (StreamWriter writer = new StreamWriter(path, false, new UTF8Encoding(true)))
            {
                writer.NewLine = "\r\n";
                foreach (List<string> cells in _Sheet)
                {
                    string[] fields = new string[cells.Count];
                    for (int i = 0; i < cells.Count; i++) fields[i] = CsvField(cells[i]);
                    writer.WriteLine(string.Join(",", fields));
                }
            }

            _Sheet = new List<List<string>>();
        }

        private static string CsvField(string value)
        {
            if (value.IndexOfAny(new char[] { ',', '"', '\r', '\n' }) < 0) return value;
            return "\"" + value.Replace("\"", "\"\"") + "\"";
        }
    }
}
