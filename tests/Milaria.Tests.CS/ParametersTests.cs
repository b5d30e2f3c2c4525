/*
 * Exercises Czz_Ctl_Parameters from both ends. The control writes a ParametersInfo XML document
 * from its section lists and asks the host for each row's values through the SetParameter event.
 * DatabaseProcess in Milaria.Library then parses that XML back into per-section parameter rows, so
 * each test checks both the writer and the reader. The last two tests drive the Czzd_ParameterInfo
 * editor dialog while it is shown, by clicking its buttons and editing its grid, then check what
 * it wrote back.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using Milaria.Common;
using Milaria.Common.DataGrid;
using Xunit;
using Lib = Milaria.Library;

namespace Milaria.Tests
{
    /// <summary>
    /// The class joins the WinForms collection, and xUnit does not run tests in the same collection
    /// in parallel with each other.
    /// </summary>
    [Collection("WinForms")]
    public class ParametersTests
    {
        [Fact]
        public void SelectXmlCarriesValuesTheHostSets()
        {
            var p = new Czz_Ctl_Parameters();
            p.SelectParameters = new ParametersInfo();
            p.SelectParameters.Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar);
            p.SelectParameters.Add("@AMT", ParameterDirection.Input, 18, 2, 9, SqlDbType.Decimal);
            // The handler fills the single row the Select section writes. Parameters keeps the
            // order the section list was built in, so index 0 is @ID_USER and index 1 is @AMT.
            p.SetParameter += (s, e) =>
            {
                if (e.RowData.RowState == ParameterTypeEnum.ParameterSelect)
                {
                    e.RowData.Parameters[0].Value = "A<&>1";
                    e.RowData.Parameters[1].Value = 12.5m;
                }
            };

            // Only the first flag is true, and the expected XML holds only SelectParameters, so
            // that flag picks the Select section.
            string xml = p.CreateParameters(true, false, false, false, false, false);

            // Parameters repeats each definition, and Rows holds the values in the same order. The
            // value containing <, & and > comes out escaped.
            Assert.Equal("<ParametersInfo><SelectParameters><Parameters>" +
                "<Parameter><ParameterName>@ID_USER</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>15</Size><SqlDbType>VarChar</SqlDbType></Parameter>" +
                "<Parameter><ParameterName>@AMT</ParameterName><Direction>Input</Direction><Precision>18</Precision><Scale>2</Scale><Size>9</Size><SqlDbType>Decimal</SqlDbType></Parameter>" +
                "</Parameters><Rows><Row><Value>A&lt;&amp;&gt;1</Value><Value>12.5</Value></Row></Rows></SelectParameters></ParametersInfo>", xml);
            using (var dp = new Lib.DatabaseProcess())
            {
                // Parsing back with the Select flag yields exactly one row. The decimal returns as
                // the string 12.5, while precision and scale keep their byte values.
                var row = (Lib.Parameters)Assert.Single(dp.XMLtoParametersCollectionAssembly(xml, Lib.ParameterTypeEnum.Select)[Lib.ParameterTypeEnum.Select]);
                Assert.Equal("A<&>1", row[0].Value);
                Assert.Equal((byte)18, row[1].Precision);
                Assert.Equal((byte)2, row[1].Scale);
                Assert.Equal("12.5", row[1].Value);
            }
        }

        [Fact]
        public void NoListedSectionCallsWithoutParameters()
        {
            var p = new Czz_Ctl_Parameters();
            // With no section list set, even all-false flags yield just the empty root element.
            Assert.Equal("<ParametersInfo/>", p.CreateParameters(false, false, false, false, false, false));
            string xml = p.CreateParameters(true, false, false, false, false, false);
            // SelectParameters was never set, so the parser returns null for the Select request
            // rather than an empty collection.
            using (var dp = new Lib.DatabaseProcess())
                Assert.Null(dp.XMLtoParametersCollectionAssembly(xml, Lib.ParameterTypeEnum.Select));
        }

        [Fact]
        public void GridRowsFlaggedIduGoToTheirSections()
        {
            using (var form = new Form())
            {
                var grid = new Czz_Ctl_DataGrid();
                form.Controls.Add(grid);
                // Columns 1 and 2 are named CD and NM, and the section parameters @CD and @NM take
                // their values from them. Column 0 carries each row's flag.
                grid.ColumnInfo = "3,1,0,0,0,75,Columns:1{Name:\"CD\";}\t2{Name:\"NM\";}\t";
                grid.Rows.Count = 6;
                grid.Rows.Fixed = 1;
                // flags[0] is never read because row 0 is the fixed row. Row 2 has an empty flag
                // and goes to no section.
                string[] flags = { "", "I", "", "U", "D", "I" };
                for (int r = 1; r < 6; r++)
                {
                    grid[r, 0] = flags[r];
                    grid[r, 1] = "C" + r;
                    grid[r, 2] = "이름" + r;
                }
                var p = new Czz_Ctl_Parameters();
                p.InsertParameters = new ParametersInfo();
                p.InsertParameters.Add("@CD,Input,0,0,10,VarChar");
                p.InsertParameters.Add("@NM,Input,0,0,50,NVarChar");
                p.InsertParameters.Add("@ID_USER,Input,0,0,15,VarChar");
                p.DeleteParameters = new ParametersInfo();
                p.DeleteParameters.Add("@CD,Input,0,0,10,VarChar");
                p.UpdateParameters = new ParametersInfo();
                p.UpdateParameters.Add("@NM,Input,0,0,50,NVarChar");
                // The lowercase @cd still picks up column CD (C3 below), so matching a parameter
                // to a column name ignores case.
                p.UpdateParameters.Add("@cd,Input,0,0,10,VarChar");
                var states = new List<ParameterTypeEnum>();
                // The states list records the order in which SetParameter fires: inserts for rows
                // 1 and 5, then the delete for row 4, then the update for row 3. Rows are
                // therefore grouped by section, not taken in grid order.
                p.SetParameter += (s, e) =>
                {
                    states.Add(e.RowData.RowState);
                    // @ID_USER has no grid column, so its value comes only from this handler.
                    if (e.RowData.RowState == ParameterTypeEnum.Insert) e.RowData.Parameters[2].Value = "kim";
                };

                string xml = p.CreateParametersFromGrid(grid, true, true, true);

                Assert.Equal("Insert,Insert,Delete,Update", string.Join(",", states));
                using (var dp = new Lib.DatabaseProcess())
                {
                    var all = dp.XMLtoParametersCollectionAssembly(xml, Lib.ParameterTypeEnum.Insert | Lib.ParameterTypeEnum.Delete | Lib.ParameterTypeEnum.Update);
                    var ins = all[Lib.ParameterTypeEnum.Insert];
                    Assert.Equal(2, ins.Count);
                    Assert.Equal(new object[] { "C1", "이름1", "kim" }, new[] { ins[0][0].Value, ins[0][1].Value, ins[0][2].Value });
                    // Row 5 is the second insert, after row 1.
                    Assert.Equal("C5", ins[1][0].Value);
                    Assert.Equal("C4", ((Lib.Parameters)Assert.Single(all[Lib.ParameterTypeEnum.Delete]))[0].Value);
                    var upd = (Lib.Parameters)Assert.Single(all[Lib.ParameterTypeEnum.Update]);
                    Assert.Equal(new object[] { "이름3", "C3" }, new[] { upd[0].Value, upd[1].Value });
                }
            }
        }

        [Fact]
        public void ParameterEditorWritesBackTheList()
        {
            var p = new Czz_Ctl_Parameters();
            p.CustomParameters = new ParametersInfo();
            p.CustomParameters.Add("@CD_SITE,Input,0,0,10,Char");

            using (var dlg = new Czzd_ParameterInfo { CallerControl = p, ParameterType = ParameterTypeEnum.Data })
            {
                // The callback drives the dialog that ShowDialog opens and ends by clicking btnOK.
                // That lets ShowDialog return, so the asserts below can see what the dialog wrote
                // back.
                using (new WhenOpen<Czzd_ParameterInfo>(d =>
                {
                    WhenOpen<Form>.Click(d, "btnAdd");
                    // Picking Int in the SqlDbType row's list sets the size row to Int's 4.
                    var grid = (C1.Win.C1FlexGrid.C1FlexGrid)WhenOpen<Form>.Find(d, "grdInfo");
                    // In column 1, row 6 is the SqlDbType row and row 5 is the size row. F2 opens
                    // the cell's combo editor.
                    grid.Select(6, 1);
                    WhenOpen<Form>.Invoke(grid, "ProcessDataGridViewKey", new KeyEventArgs(Keys.F2));
                    var combo = (ComboBox)grid.Editor;
                    combo.SelectedItem = "Int";
                    WhenOpen<Form>.Invoke(combo, "OnDropDownClosed", EventArgs.Empty);
                    Assert.Equal("4", grid.GetData(5, 1));
                    WhenOpen<Form>.Click(d, "btnOK");
                }))
                    dlg.ShowDialog();

                // ParameterType Data gives the dialog its custom-parameter title.
                Assert.Equal("사용자정의 파라미터 지정", dlg.Text);
                // The added parameter follows @CD_SITE with the default name @Parameter1, plus the
                // Int type and size set in the grid.
                Assert.Equal(2, dlg.ParamInfos.Count);
                Assert.Equal(SqlDbType.Char, dlg.ParamInfos["@CD_SITE"].SqlDbType);
                Assert.Equal("@Parameter1", dlg.ParamInfos[1].Name);
                Assert.Equal(SqlDbType.Int, dlg.ParamInfos[1].SqlDbType);
                Assert.Equal(4, dlg.ParamInfos[1].Size);
            }
        }

        [Fact]
        public void ParameterEditorEmptiedByDeleteShowsNoStaleValues()
        {
            var p = new Czz_Ctl_Parameters();
            p.CustomParameters = new ParametersInfo();
            p.CustomParameters.Add("@CD_SITE,Input,0,0,10,Char");

            using (var dlg = new Czzd_ParameterInfo { CallerControl = p, ParameterType = ParameterTypeEnum.Data })
            using (new WhenOpen<Czzd_ParameterInfo>(d =>
            {
                ((ListView)WhenOpen<Form>.Find(d, "lsvParams")).Items[0].Selected = true;
                // Deleting the only parameter must leave the grid with a single row and the delete
                // button disabled, so no values from the removed parameter stay in view.
                WhenOpen<Form>.Click(d, "btnDelete");
                Assert.Equal(1, ((C1.Win.C1FlexGrid.C1FlexGrid)WhenOpen<Form>.Find(d, "grdInfo")).Rows.Count);
                Assert.False(WhenOpen<Form>.Find(d, "btnDelete").Enabled);
                // Cancel closes the dialog so that ShowDialog returns.
                WhenOpen<Form>.Click(d, "btnCancel");
            }))
                dlg.ShowDialog();
        }
    }
}
