/*
 * Exercises two remote business components end to end. The static constructor maps three business
 * types to HTTP endpoints on the local host, so constructing them yields proxies. Exec writes
 * fixture rows directly through ADO.NET, using the connection string stored under the site element
 * of the system code config. Each test then calls a proxy with parameter XML and checks the
 * DataSet or count that comes back. Registration happens once, before any test body constructs an
 * object, so every test can simply use `new`.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.Remoting;
using System.Xml;
using Milaria.Business;
using Milaria.Library;
using Xunit;

namespace Milaria.Tests
{
    /// <summary>The C# business objects (Milaria.Business.RmtObjListCom, Milaria.Business.TraceCom) through the IIS stand-in (stubs/RemoteHost, 127.0.0.1:80), registered
    /// and called as the client does, on rows each test writes first. Needs stubs/start.</summary>
    public class BusinessRemotingTests
    {
        /// <summary>
        /// Names the config element that holds the connection string, and is also passed as the
        /// system code to every remote call, so fixtures and remote reads go to the same database.
        /// </summary>
        const string Site = "TELTAVAN";

        /// <summary>
        /// A static constructor runs once, before the first use of the class, so the client
        /// registrations are in place before any test constructs a proxy.
        /// </summary>
        static BusinessRemotingTests()
        {
            // From here on, `new Czz_Biz_RmtObjList()` returns a proxy whose calls go to this URL
            // rather than a local instance; the first test asserts exactly that.
            RemotingConfiguration.RegisterWellKnownClientType(typeof(Czz_Biz_RmtObjList), "http://127.0.0.1/IISRemoteHost/Czz_Biz_RmtObjList.rem");
            RemotingConfiguration.RegisterWellKnownClientType(typeof(Czz_Biz_FormTrace_Save), "http://127.0.0.1/IISRemoteHost/Czz_Biz_FormTrace_Save.rem");
            RemotingConfiguration.RegisterWellKnownClientType(typeof(Czz_Biz_FormTrace_Select), "http://127.0.0.1/IISRemoteHost/Czz_Biz_FormTrace_Select.rem");
        }

        static void Exec(string sql, params object[] values)
        {
            var config = new XmlDocument();
            config.Load("/MILARIA/CZZ/czz_SystemCode.Config");
            // The connection string is the inner text of the child element named by Site under the
            // config's root element.
            using (var cn = new SqlConnection(config.DocumentElement[Site].InnerText))
            using (var cmd = new SqlCommand(sql, cn))
            {
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void RmtObjListGivesTheHostAndTheObjectsOfTheModule()
        {
            // An upsert followed by a delete-then-insert of the list keeps the fixture the same
            // across reruns: one config row and exactly two list rows for BZ2.
            Exec("REPLACE INTO CZZ_COMCONFIG (CD_MODULE, NO_PORT, DS_HOST) VALUES ('BZ2', 50002, '127.0.0.1')");
            Exec("DELETE FROM CZZ_COMLIST WHERE CD_MODULE = 'BZ2'");
            // DS_TYPE holds an assembly-qualified name (full type name, then assembly name), so
            // Type.GetType can resolve it back, which the last assertion relies on.
            Exec("INSERT INTO CZZ_COMLIST (CD_MODULE, DS_OBJECTURI, DS_TYPE) VALUES ('BZ2', 'Czz_Biz_FormTrace_Save.rem', @p0), ('BZ2', 'Czz_Biz_RmtObjList.rem', @p1)",
                typeof(Czz_Biz_FormTrace_Save).FullName + ", Milaria.Business.TraceCom", typeof(Czz_Biz_RmtObjList).FullName + ", Milaria.Business.RmtObjListCom");
            var list = new Czz_Biz_RmtObjList();
            Assert.True(RemotingServices.IsTransparentProxy(list));
            // As Czz_Ctl_RemotingConfig.RegisterModuleObj asks for a module other than CZZ.
            string param = "<ParametersInfo><SelectParameters><Parameters><Parameter><ParameterName>@CD_MODULE</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>3</Size><SqlDbType>VarChar</SqlDbType></Parameter></Parameters><Rows><Row><Value>BZ2</Value></Row></Rows></SelectParameters></ParametersInfo>";
            DataSet ds = new DataSet();
            // The DataSet passed in is replaced through the out parameter; with null as the table
            // argument, the tables come back named CONFIG and LIST, as asserted below.
            list.SelectData(Site, out ds, null, param);
            // Port then host, in that column order, with the port as an int rather than a string.
            Assert.Equal(new object[] { 50002, "127.0.0.1" }, ds.Tables[0].Rows[0].ItemArray);
            Assert.Equal("CONFIG", ds.Tables[0].TableName);
            Assert.Equal(new[] { "Czz_Biz_FormTrace_Save.rem", "Czz_Biz_RmtObjList.rem" }, ds.Tables["LIST"].Rows.Cast<DataRow>().Select(r => (string)r[0]));
            Assert.Equal(typeof(Czz_Biz_FormTrace_Save), Type.GetType((string)ds.Tables["LIST"].Rows[0][1]));
        }

        [Fact]
        public void FormTraceSavedAsAuthClientDoesIsSelectedBack()
        {
            // Clears this user's earlier traces so that Single below finds only the row this run
            // writes.
            Exec("DELETE FROM CZZ_FORM_TRACE WHERE ID_USER = 'BZCSUSER'");
            // As AuthClient.sbCheckTrace builds it.
            var save = new clsParamBuilder(clsParamBuilder.BuilderParamType.PType_Save);
            save.Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar, "BZCSUSER");
            save.Add("@CD_SITE", ParameterDirection.Input, 0, 0, 6, SqlDbType.Char, "BZD1");
            save.Add("@IP_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar, "10.0.0.5");
            save.Add("@ID_FORM", ParameterDirection.Input, 0, 0, 100, SqlDbType.VarChar, "BZFORM01");
            // The save is expected to report exactly one affected row.
            Assert.Equal(1, new Czz_Biz_FormTrace_Save().SaveData(Site, save.Render()));

            var select = new clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters);
            select.Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar, "BZCSUSER");
            // The lower date bound is today as yyyyMMdd, so the trace just saved falls inside it.
            select.Add("@DT_FR", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar, DateTime.Today.ToString("yyyyMMdd"));
            DataSet ds = new DataSet();
            new Czz_Biz_FormTrace_Select().SelectData(Site, out ds, "TRACE", select.Render());
            // Single fails on zero or several rows, which the delete at the start guards against.
            DataRow row = ds.Tables["TRACE"].Rows.Cast<DataRow>().Single();
            Assert.Equal(new object[] { "BZD1", "10.0.0.5", "BZFORM01" }, new[] { row["CD_SITE"], row["IP_USER"], row["ID_FORM"] });
        }
    }
}
