/*
 * Drives the custom grid control through real WinForms forms. NewGrid builds a small grid with one
 * fixed row and column, Personalize ties its layout to a per-user file, and tests trigger
 * context-menu items found by reflection. The modal dialogs those items open are operated by
 * WhenOpen. It hooks Application.Idle, finds the visible dialog, runs the test's steps on the UI
 * thread and rethrows any failure after the modal call returns. Private fields, protected handlers
 * and the static session user are reached by reflection. The WinForms collection keeps these tests
 * from running in parallel with each other.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using Milaria.Common.DataGrid;
using Xunit;

namespace Milaria.Tests
{
    // Drives a modal dialog as a user would: once a matching form is open and its message loop idles, the action
    // runs on the UI thread. An error inside closes the dialog and is thrown again at Dispose.
    sealed class WhenOpen<T> : IDisposable where T : Form
    {
        /// <summary>
        /// Kept in a field so the handler can unhook itself, and so Dispose can unhook it when no
        /// form ever matched.
        /// </summary>
        private readonly EventHandler idle;
        /// <summary>
        /// Written by the handler on the UI thread and read by Dispose on the same thread, after
        /// the modal call has returned.
        /// </summary>
        private Exception error;

        /// <summary>
        /// match narrows which open form counts, for example only message boxes; when it is null,
        /// any visible T matches.
        /// </summary>
        public WhenOpen(Action<T> drive, Func<T, bool> match = null)
        {
            idle = (s, e) =>
            {
                // Idle fires whenever a message loop empties, including inside a modal dialog's
                // own loop, so the dialog is seen once it is shown. The Visible test skips forms
                // that exist but are hidden.
                T form = Application.OpenForms.OfType<T>().FirstOrDefault(f => f.Visible && (match == null || match(f)));
                if (form == null) return;
                // Unhooked before drive runs, so the action runs only once and dialogs opened by
                // drive do not re-enter this handler.
                Application.Idle -= idle;
                // Closing the form on failure ends its modal loop, so the triggering call returns
                // and the using block reaches Dispose instead of hanging.
                try { drive(form); }
                catch (Exception ex) { error = ex; form.Close(); }
            };
            // Hooked before the caller performs the action that opens the dialog, so the first
            // idle of the dialog's loop is caught.
            Application.Idle += idle;
        }

        /// <summary>
        /// Searches all descendants; if no control has that name, the empty result makes [0] throw
        /// IndexOutOfRangeException.
        /// </summary>
        public static Control Find(Control root, string name) => root.Controls.Find(name, true)[0];

        public static void Click(Control root, string name) => ((Button)Find(root, name)).PerformClick();

        // Calls a control's protected handler (OnMouseClick, OnDropDownClosed, ...) as its window's own message would.
        public static void Invoke(object target, string method, object argument) =>
            target.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance, null, new[] { argument.GetType() }, null).Invoke(target, new[] { argument });

        // Answers Yes to the next message box.
        public static WhenOpen<Form> AnswerYes() =>
            new WhenOpen<Form>(box => box.Controls.OfType<Button>().First(b => b.Text.Replace("&", "") == "Yes").PerformClick(),
                               f => f.GetType().Name.Contains("MessageBox"));

        /// <summary>
        /// Rethrowing here moves a failure from inside the dialog onto the test at the end of its
        /// using block.
        /// </summary>
        public void Dispose()
        {
            Application.Idle -= idle;
            if (error != null) throw error;
        }
    }

    [Collection("WinForms")]
    public class DataGridTests
    {
        private const string User = "gridtester";

        // The per-user layout file Personalize reads and the form's closing writes.
        private static readonly string PersonalFile = Path.Combine(Path.GetDirectoryName(Application.StartupPath), "Personal", User + ".jsx");

        /// <summary>
        /// Row 0 and column 0 are fixed: row 0 holds the captions and column 0 stays empty, so data
        /// sits in rows 1-3 and columns 1-3. The name grdList is the key the tests look for in the
        /// personal file.
        /// </summary>
        private static Czz_Ctl_DataGrid NewGrid(Form form)
        {
            var grid = new Czz_Ctl_DataGrid { Name = "grdList" };
            grid.Rows.Count = 4;
            grid.Rows.Fixed = 1;
            grid.Cols.Count = 4;
            grid.Cols.Fixed = 1;
            // Column 2 contains the search term used by the find test in rows 1 and 3 only; row 2
            // does not contain it.
            string[,] cells = { { "", "코드", "이름", "수량" }, { "", "A1", "사과", "3" }, { "", "B2", "배", "1" }, { "", "C3", "사과즙", "2" } };
            for (int r = 0; r < 4; r++)
                for (int c = 0; c < 4; c++) grid[r, c] = cells[r, c];
            form.Controls.Add(grid);
            return grid;
        }

        // The context menu item with that caption, as the right-click menu shows it.
        private static ToolStripItem MenuItem(Czz_Ctl_DataGrid grid, string text)
        {
            // The default menu items live in a private collection, read by reflection; First
            // throws if no item has that caption.
            var items = (ToolStripItemCollection)typeof(Czz_Ctl_DataGrid).GetField("_tsiDefaults", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(grid);
            return items.Cast<ToolStripItem>().First(i => i.Text == text);
        }

        // A right-click personalizes again for the session's user (AuthClient.ID_USER, which the host's login sets).
        private static void RightClick(Czz_Ctl_DataGrid grid)
        {
            // The true argument makes GetType throw if the type or its assembly cannot be loaded,
            // instead of returning null. The private static user id is then set to User before the
            // click.
            Type.GetType("Milaria.Common.AuthClient, Milaria.Common.AuthClient", true).GetField("_ID_USER", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, User);
            // Calls the protected OnMouseClick with a right-button click at (5,5), as the window's
            // own message would, without a real mouse event.
            WhenOpen<Form>.Invoke(grid, "OnMouseClick", new MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0));
        }

        [Fact]
        public void LayoutIsSavedOnCloseRestoredKeptAfterARightClickAndReset()
        {
            // Starts with no personal file, so no layout saved by an earlier run is restored.
            File.Delete(PersonalFile);

            var first = new Form { Name = "frmGridTest" };
            var grid = NewGrid(first);
            grid.Personalize(User, first);
            // The designed width, taken before any saved layout exists; the restore and reset
            // checks compare against it.
            int width = grid.Cols[3].Width;
            // The form is shown before the changes and then closed; the close writes the changed
            // layout.
            first.Show();
            grid.Cols[2].Visible = false;
            grid.Cols[3].Width = width + 70;
            first.Close();
            // Entries are keyed by grid name, so finding grdList shows that the close saved one.
            Assert.Contains("grdList", File.ReadAllText(PersonalFile));

            // A right-click personalizes again; closing afterwards keeps the saved layout.
            var again = new Form { Name = "frmGridTest" };
            grid = NewGrid(again);
            grid.Personalize(User, again);
            again.Show();
            // A second Personalize on right-click must not lose the entry already in the file; the
            // check after closing shows it survived.
            RightClick(grid);
            again.Close();
            Assert.Contains("grdList", File.ReadAllText(PersonalFile));

            using (var second = new Form { Name = "frmGridTest" })
            {
                grid = NewGrid(second);
                grid.Personalize(User, second);
                // The saved layout is back: column 2 hidden and column 3 seventy pixels wider than
                // designed.
                Assert.False(grid.Cols[2].Visible);
                Assert.Equal(width + 70, grid.Cols[3].Width);
                second.Show();
                RightClick(grid);

                // "SHEET 초기화" asks first; Yes puts the designed layout back and drops the saved entry.
                using (WhenOpen<Form>.AnswerYes())
                    MenuItem(grid, "SHEET 초기화").PerformClick();
                // After Yes, the designed visibility and width return, and grdList is gone from
                // the file.
                Assert.True(grid.Cols[2].Visible);
                Assert.Equal(width, grid.Cols[3].Width);
                Assert.DoesNotContain("grdList", File.ReadAllText(PersonalFile));
            }

            // Personalized while the grid had no rows: no layout was taken, so closing after rows came saves nothing.
            var late = new Form { Name = "frmGridLate" };
            grid = NewGrid(late);
            // With zero rows when Personalize runs, no layout is captured; adding rows afterwards
            // does not change that, so the close writes no frmGridLate entry.
            grid.Rows.Count = 0;
            grid.Personalize(User, late);
            grid.Rows.Count = 4;
            late.Show();
            late.Close();
            Assert.DoesNotContain("frmGridLate", File.ReadAllText(PersonalFile));
            File.Delete(PersonalFile);
        }

        // A grid of the main menu itself, with no screen open in it: a right-click still shows the menu.
        [Fact]
        public void RightClickInTheMainMenuWithNoScreenOpenShowsTheMenu()
        {
            // An MDI container named as the main menu, with no child form open, is the case being
            // checked.
            using (var menu = new Form { Name = "Czz_MainMenu", IsMdiContainer = true })
            {
                var grid = NewGrid(menu);
                grid.IsPersonalization = false;
                menu.Show();
                RightClick(grid);
                // The private context menu; Visible is true only while it is open.
                var cms = (ContextMenuStrip)typeof(Czz_Ctl_DataGrid).GetField("_cmsDisplay", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(grid);
                Assert.True(cms.Visible);
                cms.Close();
            }
        }

        [Fact]
        public void ConfigDialogSavesTickedColumnsAndWidthsAndKeepsTheWidthOfAClearedCell()
        {
            File.Delete(PersonalFile);
            using (var form = new Form { Name = "frmGridConfig" })
            {
                var grid = NewGrid(form);
                grid.Personalize(User, form);
                int width = grid.Cols[3].Width;
                form.Show();

                // The dialog is modal, so WhenOpen is set up before the click that opens it and
                // operates the dialog from the idle handler; the click returns only after the
                // dialog closes.
                using (new WhenOpen<Czz_Dlg_Config>(dlg =>
                {
                    // The dialog mirrors the grid's columns: row 0 has the captions, row 1 the
                    // visibility checks and row 2 the widths. So (1,2) hides column 2, (2,1) sets
                    // column 1 to 120, and (2,3) clears column 3's width.
                    var cells = (C1FlexGrid)WhenOpen<Form>.Find(dlg, "c1FlexGrid1");
                    Assert.Equal("이름", cells[0, 2]);
                    cells.SetCellCheck(1, 2, CheckEnum.Unchecked);
                    cells[2, 1] = 120;
                    cells[2, 3] = "";
                    // Saving asks for confirmation in a message box, so AnswerYes is hooked before
                    // the click that shows it.
                    using (WhenOpen<Form>.AnswerYes())
                        WhenOpen<Form>.Click(dlg, "btnSave");
                }))
                    MenuItem(grid, "SHEET 설정").PerformClick();

                Assert.False(grid.Cols[2].Visible);
                Assert.Equal(120, grid.Cols[1].Width);
                // A cleared width cell leaves the column at its designed width rather than setting
                // it to zero.
                Assert.Equal(width, grid.Cols[3].Width);
                Assert.Contains("frmGridConfig", File.ReadAllText(PersonalFile));
            }
            File.Delete(PersonalFile);
        }

        [Fact]
        public void SortDialogChoiceRaisesSortSetting()
        {
            using (var form = new Form { Name = "frmGridTest" })
            {
                var grid = NewGrid(form);
                grid.AllowSorting = AllowSortingEnum.MultiColumn;
                grid.IsPersonalization = false;
                grid.Personalize(User, form);
                DataGridSortInfo raised = null;
                // Captures the object the event hands out, so it can be compared by reference with
                // the grid's own sort info.
                grid.SortSetting += info => raised = info;

                using (new WhenOpen<Czz_Dlg_Sort>(dlg =>
                {
                    // btnAdd adds one sort line to the panel. The combo boxes at child indices 2
                    // and 4 are set to their second entries, which the assertions show as column 2
                    // and Descending.
                    WhenOpen<Form>.Click(dlg, "btnAdd");
                    var table = WhenOpen<Form>.Find(dlg, "pnltb");
                    ((ComboBox)table.Controls[2]).SelectedIndex = 1;
                    ((ComboBox)table.Controls[4]).SelectedIndex = 1;
                    WhenOpen<Form>.Click(dlg, "btnConfirm");
                }))
                    MenuItem(grid, "SHEET 정렬").PerformClick();

                // Same requires the event to pass the very object the grid keeps.
                Assert.Same(raised, grid.DataGridSortInfo);
                var col = Assert.Single(raised.ColumnList);
                Assert.Equal(2, col.Index);
                Assert.Equal("이름", col.Caption);
                Assert.Equal(SortFlagsSub.Descending, col.SortFlagsType);
            }
        }

        [Fact]
        public void FindDialogSelectsEachMatchInTurn()
        {
            using (var form = new Form { Name = "frmGridTest" })
            {
                var grid = NewGrid(form);
                grid.IsPersonalization = false;
                grid.Personalize(User, form);
                form.Show();
                var found = new StringBuilder();

                using (new WhenOpen<Czz_Dlg_FindMenu>(dlg =>
                {
                    WhenOpen<Form>.Find(dlg, "txtFind").Text = "사과";
                    WhenOpen<Form>.Click(dlg, "btnFind");
                    found.Append(grid.Row + "," + grid.Col + ";");
                    WhenOpen<Form>.Click(dlg, "btnNext");
                    found.Append(grid.Row + "," + grid.Col + ";");
                    WhenOpen<Form>.Click(dlg, "btnNext");
                    found.Append(grid.Row + "," + grid.Col + ";");
                    WhenOpen<Form>.Click(dlg, "btnClose");
                }))
                    MenuItem(grid, "찾기").PerformClick();

                // Find lands on (1,2), the first Next moves to (3,2), and the second Next wraps
                // back to (1,2).
                Assert.Equal("1,2;3,2;1,2;", found.ToString());
            }
        }

        [Fact]
        public void ExcelDownloadWritesVisibleCellsAsCsv()
        {
            using (var form = new Form { Name = "frmGridTest" })
            {
                var grid = NewGrid(form);
                grid.IsPersonalization = false;
                grid.Personalize(User, form);
                // The hidden column is left out of the download, so only the first two data
                // columns appear.
                grid.Cols[3].Visible = false;
                // A value with a comma and quotes tests CSV quoting: the value is wrapped in
                // quotes and each inner quote is doubled.
                grid[2, 2] = "배, \"신고\"";

                string folder = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory);
                // The test looks in the desktop folder, or in the temp folder when there is no
                // desktop path or it does not exist.
                if (folder == "" || !Directory.Exists(folder)) folder = Path.GetTempPath();
                // Snapshotting the existing Excel_*.csv files lets Single pick out only the file
                // this click creates.
                var before = Directory.GetFiles(folder, "Excel_*.csv");
                MenuItem(grid, "엑셀다운로드").PerformClick();
                string csv = Assert.Single(Directory.GetFiles(folder, "Excel_*.csv").Except(before));

                byte[] bytes = File.ReadAllBytes(csv);
                File.Delete(csv);
                // The file starts with the UTF-8 byte order mark.
                Assert.Equal(new byte[] { 0xEF, 0xBB, 0xBF }, bytes.Take(3));
                // An empty first line, then the captions, then one line per data row, all ending
                // in CRLF; fixed column 0 is not written.
                Assert.Equal("\r\n코드,이름\r\nA1,사과\r\nB2,\"배, \"\"신고\"\"\"\r\nC3,사과즙\r\n", Encoding.UTF8.GetString(bytes, 3, bytes.Length - 3));
            }
        }
    }
}
