/*
 * Tests DatabaseProcess against a live database selected by a system code in the config file.
 * Parameters travel as XML. Param builds one parameter's metadata, Section wraps parameters and
 * value rows in a named section such as InsertParameters, and clsParamBuilder renders the same
 * shape for selects. Each test instance gets a random code prefix in _cd, and every row it writes
 * and every select it runs uses that prefix, so tests and reruns do not see each other's rows.
 * Open returns a connected instance, which the tests dispose.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Xml.Linq;
using Milaria.Library;
using Milaria.Library.SerializeLibrary;
using Xunit;

namespace Milaria.Tests
{
    /// <summary>
    /// DatabaseProcess against the running SQL Server stand-in (stubs/SqlServer over MariaDB), with the
    /// connection strings of /MILARIA/CZZ/czz_SystemCode.Config. Rows are written by the test itself through the
    /// procedures of tests/db/test_procs.sql, under a code prefix of its own.
    /// </summary>
    public class DatabaseProcessTests
    {
        /// <summary>
        /// xUnit creates a new instance for each test, so each test gets its own prefix: T plus 12
        /// hex digits, 13 characters in all, which leaves room for suffixes like A or 1 within the
        /// 20-character CD_ITEM parameters.
        /// </summary>
        private readonly string _cd = "T" + Guid.NewGuid().ToString("N").Substring(0, 12);

        private static DatabaseProcess Open()
        {
            DatabaseProcess db = new DatabaseProcess();
            // Every test relies on this padded, lower-case code still resolving to the site's
            // connection string.
            db.SystemCode = " teltavan ";
            db.ConnectionOpen();
            return db;
        }

        /// <summary>
        /// Builds one Parameter element; precision and scale matter for decimals (for example
        /// Decimal 12,2) and default to 0 otherwise.
        /// </summary>
        private static string Param(string name, string direction, int size, string type, int precision = 0, int scale = 0)
        {
            return "<Parameter><ParameterName>" + name + "</ParameterName><Direction>" + direction + "</Direction><Precision>" + precision +
                   "</Precision><Scale>" + scale + "</Scale><Size>" + size + "</Size><SqlDbType>" + type + "</SqlDbType></Parameter>";
        }

        /// <summary>
        /// Each row lists its values in parameter order. Values are concatenated as raw text with
        /// no XML escaping, so they must not contain &lt; or &amp;.
        /// </summary>
        private static string Section(string section, string parameters, params string[][] rows)
        {
            return "<" + section + "><Parameters>" + parameters + "</Parameters><Rows>" +
                   string.Concat(rows.Select(r => "<Row>" + string.Concat(r.Select(v => "<Value>" + v + "</Value>")) + "</Row>")) +
                   "</Rows></" + section + ">";
        }

        /// <summary>
        /// The shared insert layout: item code, name and a Decimal(12,2) amount.
        /// </summary>
        private static readonly string InsertParams = Param("@CD_ITEM", "Input", 20, "VarChar") + Param("@NM_ITEM", "Input", 50, "VarChar") +
                                                      Param("@AM_ITEM", "Input", 0, "Decimal", 12, 2);

        private static string ByPrefix(string prefix)
        {
            clsParamBuilder builder = new clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters);
            builder.Add("@CD_PREFIX", ParameterDirection.Input, 0, 0, 20, SqlDbType.VarChar, prefix);
            return builder.Render();
        }

        /// <summary>
        /// Inserts items A and B with amounts 1.50 and 2.25; the empty delete and update procedure
        /// names match an XML that has only an insert section.
        /// </summary>
        private void InsertItems(DatabaseProcess db)
        {
            db.SaveData("TST_ITEM_INSERT", "", "", "<ParametersInfo>" +
                Section("InsertParameters", InsertParams, new[] { _cd + "A", "가나다", "1.50" }, new[] { _cd + "B", "라마", "2.25" }) + "</ParametersInfo>");
        }

        [Fact]
        public void SaveDataRunsInsertThenDeleteThenUpdateRows()
        {
            // A and B are inserted, B is deleted, and then both are updated; B's update finds no
            // row if the delete ran first.
            string xml = "<ParametersInfo>" +
                Section("InsertParameters", InsertParams, new[] { _cd + "A", "가나다", "1.50" }, new[] { _cd + "B", "라마", "2.25" }) +
                Section("DeleteParameters", Param("@CD_ITEM", "Input", 20, "VarChar"), new[] { _cd + "B" }) +
                Section("UpdateParameters", Param("@CD_ITEM", "Input", 20, "VarChar") + Param("@NM_ITEM", "Input", 50, "VarChar"),
                        new[] { _cd + "A", "수정됨" }, new[] { _cd + "B", "삭제후" }) + "</ParametersInfo>";
            DataSet ds = new DataSet();
            using (DatabaseProcess db = Open())
            {
                // 4 is the total of affected rows: 2 inserts + 1 delete + 1 update, since the
                // update of the already deleted B affects nothing.
                Assert.Equal(4, db.SaveData("TST_ITEM_INSERT", "TST_ITEM_DELETE", "TST_ITEM_UPDATE", xml));
                db.SelectData(ds, "ITEM", "TST_ITEM_SELECT", ByPrefix(_cd));
            }
            // Only A is left, carrying the updated name and its original amount.
            DataRow row = Assert.Single(ds.Tables["ITEM"].Rows.Cast<DataRow>());
            Assert.Equal(_cd + "A", row["CD_ITEM"]);
            Assert.Equal("수정됨", row["NM_ITEM"]);
            Assert.Equal(1.50m, row["AM_ITEM"]);
            Assert.Equal(new DateTime(2024, 3, 5, 10, 20, 30), row["DT_ITEM"]);
        }

        [Fact]
        public void SelectDataNamesEachResultSetFromTheTableList()
        {
            DataSet ds = new DataSet();
            using (DatabaseProcess db = Open())
            {
                InsertItems(db);
                // A pipe-separated list names the result sets in order: the first becomes ITEM and
                // the second SUM.
                db.SelectData(ds, "ITEM|SUM", "TST_ITEM_SELECT", ByPrefix(_cd));
            }
            Assert.Equal(new[] { "ITEM", "SUM" }, ds.Tables.Cast<DataTable>().Select(t => t.TableName));
            Assert.Equal(2, ds.Tables["ITEM"].Rows.Count);
            // CNT comes back as long and AM_SUM as decimal: 1.50 + 2.25 = 3.75.
            Assert.Equal(2L, ds.Tables["SUM"].Rows[0]["CNT"]);
            Assert.Equal(3.75m, ds.Tables["SUM"].Rows[0]["AM_SUM"]);
        }

        [Fact]
        public void SelectDataNamesTheFilledTablesFromTheArray()
        {
            DataSet ds = new DataSet();
            using (DatabaseProcess db = Open())
            {
                InsertItems(db);
                db.SelectData(ds, new[] { "ITEM", "SUM" }, "TST_ITEM_SELECT", ByPrefix(_cd));
                // This overload fills no DataSet and returns a string, expected to be the first
                // cell of the first row, item A's code.
                Assert.Equal(_cd + "A", db.SelectData(new[] { "ITEM" }, "TST_ITEM_SELECT", ByPrefix(_cd)));
            }
            Assert.Equal(2, ds.Tables["ITEM"].Rows.Count);
            Assert.Equal(2L, ds.Tables["SUM"].Rows[0]["CNT"]);
        }

        [Fact]
        public void SelectAsXmlDelimitedTextAndFirstCell()
        {
            using (DatabaseProcess db = Open())
            {
                InsertItems(db);
                // Parses the select XML into parameter collections and takes the first, since
                // SelectXML takes that object rather than the XML string.
                Parameters parameters = db.XMLtoParametersCollection(ByPrefix(_cd), ParameterTypeEnum.Select)[0];
                // Each row becomes a Row element with one child element per column, named after
                // the column; the decimal keeps two places, as in 1.50.
                Assert.StartsWith("<Rows><Row><CD_ITEM>" + _cd + "A</CD_ITEM><NM_ITEM>가나다</NM_ITEM><AM_ITEM>1.50</AM_ITEM>",
                                  db.SelectXML("TST_ITEM_SELECT", parameters));
                string text = db.SelectDelimited("TST_ITEM_SELECT", ByPrefix(_cd));
                // Columns are separated by a pipe followed by a tab, and each row ends in a
                // newline. Two rows therefore split into three parts, hence Length - 1 = 2.
                Assert.StartsWith(_cd + "A|\t가나다|\t1.50|\t", text);
                Assert.Equal(2, text.Split('\n').Length - 1);
                Assert.Equal(_cd + "A", db.SelectData("ITEM", "TST_ITEM_SELECT", ByPrefix(_cd)));
            }
        }

        [Fact]
        public void SelectDataExReturnsTheCompressedDataSet()
        {
            int count = 0;
            byte[] bytes;
            using (DatabaseProcess db = Open())
            {
                InsertItems(db);
                // count is filled through ref with the row count, 2 here, and the bytes hold the
                // compressed DataSet that DeserializeWithCompress reads back.
                bytes = db.SelectDataEx("ITEM", "TST_ITEM_SELECT", ByPrefix(_cd), ref count);
            }
            DataSet back = SerializeUtil.DeserializeWithCompress<DataSet>(bytes);
            Assert.Equal(2, count);
            // Row 1 is item B, so rows come back ordered A then B.
            Assert.Equal("라마", back.Tables["ITEM"].Rows[1]["NM_ITEM"]);
        }

        [Fact]
        public void OutputValuesAreWrittenBackIntoTheXml()
        {
            // The fourth parameter, @NO_SEQ, is Output; its empty value is filled in inside the
            // XML by the save, which is why save is passed by ref.
            string save = "<ParametersInfo>" + Section("InsertParameters", InsertParams + Param("@NO_SEQ", "Output", 0, "Int"),
                                                        new[] { _cd + "A", "가", "1.50", "" }) + "</ParametersInfo>";
            // QT_BASE is InputOutput, so 100 goes in and 101 comes back; AM_SUM is Output and
            // returns the 1.50 total for the prefix.
            string exec = "<ParametersInfo>" + Section("ExecuteParameters", Param("@CD_PREFIX", "Input", 20, "VarChar") +
                          Param("@QT_BASE", "InputOutput", 0, "Int") + Param("@AM_SUM", "Output", 0, "Decimal", 12, 2),
                          new[] { _cd, "100", "" }) + "</ParametersInfo>";
            using (DatabaseProcess db = Open())
            {
                Assert.Equal(1, db.SaveDataOut("TST_ITEM_INSERT", "", "", ref save));
                db.ExecuteOut("TST_ITEM_COUNT", ref exec);
                // Index 3 picks the fourth value of the insert section, NO_SEQ; a positive number
                // shows the output was written back.
                Assert.True(int.Parse(db.GetOutParamValue(save, ParameterTypeEnum.Insert, 3)) > 0);
                // Without an index, all values of the execute section come back in parameter
                // order, inputs included.
                Assert.Equal(new[] { _cd, "101", "1.50" }, db.GetOutParamValue(exec, ParameterTypeEnum.Execute));

                // Closed and opened again, the same instance saves; each row gets its own output values.
                db.ConnectionClose();
                db.ConnectionOpen();
                string two = "<ParametersInfo>" + Section("InsertParameters", InsertParams + Param("@NO_SEQ", "Output", 0, "Int"),
                                                           new[] { _cd + "B", "나", "2.00", "" }, new[] { _cd + "C", "다", "3.00", "" }) + "</ParametersInfo>";
                Assert.Equal(2, db.SaveDataOut("TST_ITEM_INSERT", "", "", ref two));
                // Reads NO_SEQ back from the rewritten XML as the fourth Value of each Row.
                int[] seq = XDocument.Parse(two).Descendants("Row").Select(r => int.Parse(r.Elements("Value").ElementAt(3).Value)).ToArray();
                // The numbers rise with each insert, C over B over the earlier A, so each row got
                // its own output value.
                Assert.True(seq[1] > seq[0] && seq[0] > int.Parse(db.GetOutParamValue(save, ParameterTypeEnum.Insert, 3)));
            }
        }

        [Fact]
        public void FindCodeReturnsTheRowsAsCodeFindXml()
        {
            // FindCode reads a CodeParameters section, so the select XML is reused by renaming it;
            // matching "SelectParameters>" rewrites both the opening and the closing tag.
            string xml = ByPrefix(_cd).Replace("SelectParameters>", "CodeParameters>");
            using (DatabaseProcess db = Open())
            {
                InsertItems(db);
                string found = db.FindCode("TST_ITEM_SELECT", xml);
                // Results come wrapped in CodeFind, with one Row per record.
                Assert.StartsWith("<CodeFind><Row><CD_ITEM>" + _cd + "A</CD_ITEM>", found);
                Assert.EndsWith("</Row></CodeFind>", found);
            }
        }

        [Fact]
        public void SqlBulkCopyInsertsTheDataTable()
        {
            DataTable table = new DataTable();
            table.Columns.Add("CD_ITEM", typeof(string));
            table.Columns.Add("NM_ITEM", typeof(string));
            table.Columns.Add("AM_ITEM", typeof(decimal));
            table.Columns.Add("QT_ITEM", typeof(int));
            table.Columns.Add("DT_ITEM", typeof(DateTime));
            table.Rows.Add(_cd + "1", "벌크", 12.34m, 7, new DateTime(2024, 1, 2, 3, 4, 5));
            // The second row leaves name, amount and quantity null, to check how DBNull comes
            // back.
            table.Rows.Add(_cd + "2", null, null, null, new DateTime(2024, 12, 31));
            DataSet ds = new DataSet();
            using (DatabaseProcess db = Open())
            {
                // Bulk-inserts both rows into TST_BULK; they are read back through a select
                // filtered by the prefix.
                db.SqlBulkCopy("TST_BULK", table);
                db.SelectData(ds, "BULK", "TST_BULK_SELECT", ByPrefix(_cd));
            }
            DataRowCollection rows = ds.Tables["BULK"].Rows;
            Assert.Equal(new object[] { _cd + "1", "벌크", 12.34m, 7, new DateTime(2024, 1, 2, 3, 4, 5) }, rows[0].ItemArray);
            // DBNull comes back as 0 for numbers and "" otherwise (RemoveDBNullFromDataTable).
            Assert.Equal(new object[] { _cd + "2", "", 0m, 0, new DateTime(2024, 12, 31) }, rows[1].ItemArray);
        }

        [Fact]
        public void LoginDepartmentsComeWithTheSecurityRowOnlyForTheRightPassword()
        {
            // Runs the login procedure for user HONG with the given password and names its two
            // result sets GYUMJIK and SECURITY.
            Func<string, DataSet> login = password =>
            {
                clsParamBuilder builder = new clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters);
                builder.Add("@ID_USER", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar, "HONG");
                builder.Add("@ID_PASSWORD", ParameterDirection.Input, 0, 0, 12, SqlDbType.VarChar, password);
                builder.Add("@YN_LOGINDENY", ParameterDirection.Input, 0, 0, 1, SqlDbType.VarChar, "N");
                DataSet ds = new DataSet();
                using (DatabaseProcess db = Open())
                    db.SelectData(ds, "GYUMJIK|SECURITY", "SCZZ_USERID_SELECT", builder.Render());
                return ds;
            };
            DataSet ok = login("milaria1");
            // The third column holds the department codes, in the order the procedure returns
            // them.
            Assert.Equal(new[] { "D200", "D100", "D300" }, ok.Tables["GYUMJIK"].Rows.Cast<DataRow>().Select(r => r[2]));
            Assert.Equal("영업팀", ok.Tables["GYUMJIK"].Rows[0]["DS_DEPT"]);
            Assert.Equal("HONG", ok.Tables["SECURITY"].Rows[0]["ID_USER"]);
            DataSet refused = login("wrong");
            // With a wrong password, both tables still exist but are empty.
            Assert.Empty(refused.Tables["GYUMJIK"].Rows);
            Assert.Empty(refused.Tables["SECURITY"].Rows);
        }

        [Fact]
        public void UnknownSystemCodeHasNoConnectionString()
        {
            DatabaseProcess db = new DatabaseProcess();
            db.SystemCode = "NOSUCHSITE";
            // ConnectionOpen wraps the failure, so the message about the missing connection string
            // is found on InnerException.
            Exception e = Assert.Throws<Exception>(() => db.ConnectionOpen());
            Assert.StartsWith("지정하신 연결 문자열이 존재하지 않읍니다.", e.InnerException.Message);
        }

        [Fact]
        public void ProcedureErrorSurfacesAsSqlException()
        {
            clsParamBuilder builder = new clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters);
            builder.Add("@DS_MSG", ParameterDirection.Input, 0, 0, 100, SqlDbType.NVarChar, "재고가 부족합니다.");
            // The same parameter rendered as an ExecuteParameters section, for Execute.
            string execute = builder.Render().Replace("SelectParameters>", "ExecuteParameters>");
            using (DatabaseProcess db = Open())
            {
                // SelectData lets the SqlException through unwrapped, carrying the procedure's
                // error number and message.
                SqlException direct = Assert.Throws<SqlException>(() => db.SelectData(new DataSet(), "R", "TST_RAISE", builder.Render()));
                Assert.Equal(50001, direct.Number);
                Assert.Equal("재고가 부족합니다.", direct.Errors[0].Message);
                // Execute wraps it twice, so the SqlException is the inner exception of the inner
                // exception.
                Exception wrapped = Assert.Throws<Exception>(() => db.Execute("TST_RAISE", execute));
                Assert.Equal(50001, Assert.IsType<SqlException>(wrapped.InnerException.InnerException).Number);
            }
        }
    }
}
