/*
 * Runs SQL Server stored procedures for callers that describe parameters and rows in an XML
 * document with a ParametersInfo root and typed sections such as InsertParameters or
 * SelectParameters. XMLtoParametersCollectionAssembly turns the XML into per-section lists of
 * SqlParameter rows. Each row becomes one command, whose parameters are bound through
 * RaiseSetParametersEvent so that subscribers to SetParameters can adjust them first. Results come
 * back as affected-row totals, filled DataSets, compressed serialized bytes, XML or delimited
 * text, or an open reader. All commands share one connection, which ConnectionOpen must open
 * before any query; it is built from a connection string looked up by SystemCode in a decrypted
 * security file or a plain file. The Out variants keep the caller's XML in instance fields during
 * the call so that ExecuteParam can write output parameter values back into it.
 */
namespace Milaria.Library
{
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.IO;
    using System.Text;
    using System.Xml;
    using EnterpriseServices = System.EnterpriseServices;

    using Milaria.Library.SerializeLibrary;

    #region 트랜잭션을 사용하기 위한 Class
    /// <summary>
    /// <para>DatabaseProcess(class)</para>
    /// <para>트랜잭션을 사용하기 위한 Class</para>
    /// </summary>
    [EnterpriseServices.Transaction(EnterpriseServices.TransactionOption.Supported)]
    public class DatabaseProcess : EnterpriseServices.ServicedComponent, IDisposable
    {
        /// <summary>
        /// <para>클래스 Type name</para>
        /// </summary>
        private const string ME = "@Milaria.Library.DatabaseProcess]";

        /// <summary>
        /// Passed to DecryptFile by GetSecurityConnectionString. DecryptFile takes its ASCII bytes
        /// as both DES key and IV, and DES accepts only 8-byte values, so this string must encode
        /// to exactly 8 ASCII bytes or the decryptor setup throws.
        /// </summary>
        private const string SECRET_KEY = "CHANGEME";

        private const string DATABASE_SERVER_ADDRESS = "203.0.113.94";


        /// <summary>
        /// 시스템명
        /// </summary>
        private string _SystemCode;
        /// <summary>
        /// Must be set before ConnectionOpen, because CreateConnection uses it both to choose the
        /// connection string and to detect the NORTHWIND case.
        /// </summary>
        public string SystemCode
        {
            get { return _SystemCode; }
            // Normalizes the code so that lookups compare against a trimmed uppercase name; for
            // example " abc " becomes "ABC". Element names in the config files therefore have to
            // be uppercase to match. A null value throws here, because Trim is called on it.
            set { _SystemCode = value.Trim().ToUpper(); }
        }

        /// <summary>
        /// 필드의 분리문자
        /// </summary>
        private char[] _ColDelimited = new char[2] { '|', '\t' };
        /// <summary>
        /// The whole array is appended after every field by the delimited converters, so with the
        /// default '|' and '\t' each field is followed by the two characters "|\t".
        /// </summary>
        public char[] ColDelimited
        {
            get { return _ColDelimited; }
            set { _ColDelimited = value; }
        }

        /// <summary>
        /// 개체 간의 분리문자
        /// </summary>
        private char[] _RowDelimited = new char[2] { '|', '\n' };
        /// <summary>
        /// The whole array is appended after each row. With both defaults, the row (1, "A") is
        /// written as "1|\tA|\t|\n".
        /// </summary>
        public char[] RowDelimited
        {
            get { return _RowDelimited; }
            set { _RowDelimited = value; }
        }

        /// <summary>
        /// SqlConnection 변수
        /// </summary>
        private SqlConnection _Connection;

        /// <summary>
        /// 전송자료 유형
        /// </summary>
        private enum ReturnDataTypeEnum { Delimited = 0, XML = 1, DelimitedSub = 2 };

        /// <summary>
        /// 개체의 자원을 해제한다. / 메모리 누수방지를 위한 호출 메소드
        /// </summary>
        public void Dispose()
        {
            // Closes the shared connection through Disposing. Suppressing finalization afterwards
            // stops the destructor from repeating the close.
            this.Disposing();
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 연결을 끊어준다.
        /// </summary>
        public void Disposing()
        {
            // ConnectionClose acts only on a connection that exists and is open, so calling this
            // twice, or before any ConnectionOpen, does nothing.
            this.ConnectionClose();
        }

        /// <summary>
        /// 메모리 명시적 사용 종료 후 처리
        /// </summary>
        /// <remarks>
        /// Dispose 메소드를 호출하지 않는 경우 .NET Framework에 의해 자동적으로 호출되는 메소드.
        /// Connection이 닫히지 않는 경우가 있어서 명시적으로 소멸자로 처리.
        /// </remarks>
        ~DatabaseProcess()
        {
            this.Disposing();
        }

        /// <summary>
        /// Applied to every SqlCommand this class creates; 7200 seconds is two hours. SqlCommand
        /// treats 0 as no limit and rejects a negative value when CommandTimeout is assigned, so a
        /// bad value only surfaces at the next command.
        /// </summary>
        private int _CommandTimeOut = 7200; // seconds

        /// <summary>
        /// SqlCommand getter/setter
        /// </summary>
        public int DBCommandTimeOut
        {
            set { _CommandTimeOut = value; }
            get { return _CommandTimeOut; }
        }

        #endregion
        #region Private Param Events & Methods

        /// <summary>
        /// Backing delegate for SetParameters. RaiseSetParametersEvent checks it for null to choose
        /// between raising the subscribers and binding the parameters directly.
        /// </summary>
        private event SetParametersEventHandler _SetParameters;

        /// <summary>
        /// DataBase Provider에 관한 Parameter 생성값을 외부의 사용자가 직접 설정할 수 있게한다
        /// </summary>
        public event SetParametersEventHandler SetParameters
        {
            add
            {
                _SetParameters += value;
            }
            remove
            {
                _SetParameters -= value;
            }
        }

        #endregion
        #region Save Methods

        /// <summary>
        /// Insert, Delete, Update 순서로 데이터를 저장한다.
        /// </summary>
        /// <param name="insertSP">데이터 Insert를 위한 Stored Procedure명</param>
        /// <param name="deleteSP">데이터 Delete를 위한 Stored Procedure명</param>
        /// <param name="updateSP">데이터 Update를 위한 Stored Procedure명</param>
        /// <param name="parameter">파라미터</param>
        /// <returns>성공 Rows 건수</returns>
        public int SaveData(string insertSP, string deleteSP, string updateSP, string parameter)
        {
            try
            {
                // The combined flag asks the parser to keep only the Insert, Delete and Update
                // sections; any other section in the XML, such as SelectParameters, is passed
                // over.
                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Insert | ParameterTypeEnum.Delete | ParameterTypeEnum.Update);
                // Sum of the ExecuteNonQuery results over every row. A procedure running with SET
                // NOCOUNT ON reports -1 per call, so three such rows add up to -3 rather than a
                // row count.
                int rows = 0;

                // Insert
                if (paramAssembly[ParameterTypeEnum.Insert] != null)
                {
                    // Each Parameters entry is one Row of the section and becomes a separate
                    // procedure call, so n rows mean n round trips. Inserts always run before
                    // deletes and deletes before updates, whatever the order of the sections in
                    // the XML. No transaction is opened here, so grouping the calls depends on an
                    // ambient transaction under the Supported setting.
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Insert])
                    {
                        rows = rows + this.ExecuteParam(insertSP, parameters, ParameterTypeEnum.Insert);
                    }
                }
                // Delete
                if (paramAssembly[ParameterTypeEnum.Delete] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Delete])
                    {
                        rows = rows + this.ExecuteParam(deleteSP, parameters, ParameterTypeEnum.Delete);
                    }
                }
                // Update
                if (paramAssembly[ParameterTypeEnum.Update] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Update])
                    {
                        rows = rows + this.ExecuteParam(updateSP, parameters, ParameterTypeEnum.Update);
                    }
                }
                return rows;
            }
            catch (SqlException er)
            {
                // SqlExceptions from ExecuteParam and from the parser arrive already wrapped in a
                // plain Exception. They therefore reach the next catch and gain a second wrapper.
                throw er;
            }
            catch (Exception er)
            {
                // The original error stays reachable through InnerException; callers must walk the
                // chain to find a SqlException.
                throw new Exception("자료 저장간 오류가 발생했습니다.[SaveData@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion

        #region SaveDataOut Methods

        /// <summary>
        /// Insert, Delete, Update 순서로 데이터를 저장하는 데 파라미터에 Out 파라미터가 포함되어 있는경우
        /// 실행 후 파라미터 값을 리턴해준다.
        /// </summary>
        /// <param name="insertSP">데이터 Insert를 위한 Stored Procedure명</param>
        /// <param name="deleteSP">데이터 Delete를 위한 Stored Procedure명</param>
        /// <param name="updateSP">데이터 Update를 위한 Stored Procedure명</param>
        /// <param name="parameter">파라미터</param>
        /// <returns>성공 Rows 건수</returns>
        public int SaveDataOut(string insertSP, string deleteSP, string updateSP, ref string parameter)
        {
            try
            {
                // The XML is loaded into the shared doc field before any command runs, because
                // ExecuteParam writes each output parameter value into this document's Row nodes
                // during the loop.
                doc = new XmlDocument();
                // A null resolver keeps LoadXml from fetching external resources, such as a DTD,
                // that the string refers to.
                doc.XmlResolver = null;
                doc.LoadXml(parameter);
                // Turns on the write-back branch in ExecuteParam. The finally block turns it off
                // again, so later plain calls on this instance leave doc alone.
                bContainOutParam = true;

                // The same string is parsed a second time, apart from doc, to build the
                // SqlParameter rows. Both views read the same Rows in the same order, which keeps
                // the write-back row indexes aligned.
                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Insert | ParameterTypeEnum.Delete | ParameterTypeEnum.Update);
                int rows = 0;

                // Insert
                if (paramAssembly[ParameterTypeEnum.Insert] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Insert])
                    {
                        rows = rows + this.ExecuteParam(insertSP, parameters, ParameterTypeEnum.Insert);
                    }
                }
                // Delete
                if (paramAssembly[ParameterTypeEnum.Delete] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Delete])
                    {
                        rows = rows + this.ExecuteParam(deleteSP, parameters, ParameterTypeEnum.Delete);
                    }
                }
                // Update
                if (paramAssembly[ParameterTypeEnum.Update] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Update])
                    {
                        rows = rows + this.ExecuteParam(updateSP, parameters, ParameterTypeEnum.Update);
                    }
                }

                // Hands the updated XML back through the ref parameter. This is reached only on
                // success, so after a failure the caller's string is unchanged.
                parameter = doc.InnerXml.ToString();

                return rows;
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 저장간 오류가 발생했습니다.[SaveData@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                // Resetting outRowType to null makes the next out call start at row 0, because
                // ExecuteParam resets outRowIndex whenever the stored type differs from the
                // current one.
                bContainOutParam = false;
                outRowType = null;

                if (doc != null)
                    doc = null;
            }
        }

        #endregion

        #region XML 파라미터 구문을 통해 파라미터값을 Get , Set 하는 메소드

        /// <summary>
        /// 해당 파라미터 String에서 해당 파라미터의 파라미터 값을 반환한다.
        /// </summary>
        /// <param name="pParamName">파라미터 명</param>
        /// <param name="pParamType">파라미터 타입</param>
        /// <param name="pParameterString">파라미터 전체 String</param>
        /// <returns></returns>
        public object GetXmlParamValue(string pParamName, ParameterTypeEnum pParamType, string pParameterString)
        {
            XmlDocument xmlDoc = new XmlDocument();
            XmlDocument xmlParamDoc = new XmlDocument();
            xmlDoc.XmlResolver = null;
            xmlParamDoc.XmlResolver = null;
            
            int iParam;
            int iSearchNodeIndex = -1;

            try
            {
                xmlDoc.LoadXml(pParameterString);

                // Copies the first Parameters element of the requested section into its own
                // document, so the "//ParameterName" queries below see only that section's list. A
                // missing section makes Item(0) return null, and the OuterXml access then throws;
                // the exception is wrapped below.
                xmlParamDoc.LoadXml(xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Parameters").Item(0).OuterXml);

                // Number of declared parameters. Each Row is expected to hold exactly this many
                // Value nodes, in the same order.
                iParam = xmlParamDoc.SelectNodes("//ParameterName").Count;

                // Finds the first ParameterName whose text equals pParamName exactly, with case
                // counting. That position is also the index of the parameter's Value inside each
                // Row.
                for (int i = 0; i <= iParam - 1; i++)
                {
                    if (xmlParamDoc.SelectNodes("//ParameterName").Item(i).InnerText == pParamName)
                    {
                        iSearchNodeIndex = i;
                        break;
                    }
                }

                if (iSearchNodeIndex == -1)
                    throw new Exception(pParamName + "에 해당하는 Value 값을 발견할 수 없습니다!");

                // Reuses xmlParamDoc to hold the section's Rows element, replacing the parameter
                // list loaded above.
                xmlParamDoc.LoadXml(xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows").Item(0).OuterXml);

                // Exactly one Row returns a plain string. Any other count, including zero, goes to
                // the array branch, so callers must check the returned type.
                if (xmlParamDoc.SelectNodes("//Row").Count == 1)
                {
                    string ReturnValue;
                    ReturnValue = xmlParamDoc.SelectNodes("//Row//Value").Item(iSearchNodeIndex).InnerText;

                    return ReturnValue;
                }
                else
                {
                    // Values are laid out row by row. With 3 parameters and 2 rows there are 6
                    // Value nodes, so iValue = 6 / 3 - 1 = 1 and the array has 2 entries. With no
                    // rows iValue is -1 and an empty array is returned.
                    int iValue = xmlParamDoc.SelectNodes("//Value").Count / iParam - 1;
                    string[] ReturnValue = new string[iValue + 1];

                    for (int i = 0; i <= iValue; i++)
                    {
                        // The value for row i sits at i * iParam + iSearchNodeIndex. For the
                        // second parameter (index 1) of row 1 with 3 parameters, that is node 4.
                        ReturnValue[i] = xmlParamDoc.SelectNodes("//Value").Item(i * iParam + iSearchNodeIndex).InnerText;
                    }

                    return ReturnValue;
                }
            }
            catch (Exception er)
            {
                throw new Exception("[GetValue@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                if (xmlDoc != null)
                    xmlDoc = null;

                if (xmlParamDoc != null)
                    xmlParamDoc = null;
            }
        }

       /// <summary>
        /// 해당 파라미터 String에 해당 파라미터 명에 해당하는 파라미터 값을 set 한다.
        /// </summary>
        /// <param name="pParamName">파라미터 명</param>
        /// <param name="pParamType">파라미터 타입</param>
        /// <param name="pParameterString">파라미터 전체 String</param>
        /// <param name="pParamSetString">파라미터에 설정할 값</param>
        /// <returns></returns>
        public string SetXmlPramValue(string pParamName, ParameterTypeEnum pParamType, string pParameterString, string pParamSetString)
        {
            XmlDocument xmlDoc = new XmlDocument();
            XmlDocument xmlParamDoc = new XmlDocument();
            xmlDoc.XmlResolver = null;
            xmlParamDoc.XmlResolver = null;

            int iParam;
            int iSearchNodeIndex = -1;

            try
            {
                xmlDoc.LoadXml(pParameterString);

                // Same lookup as in GetXmlParamValue: the position of the parameter in the
                // section's first Parameters element doubles as its Value index in every Row.
                xmlParamDoc.LoadXml(xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Parameters").Item(0).OuterXml);

                iParam = xmlParamDoc.SelectNodes("//ParameterName").Count;

                for (int i = 0; i <= iParam - 1; i++)
                {
                    if (xmlParamDoc.SelectNodes("//ParameterName").Item(i).InnerText == pParamName)
                    {
                        iSearchNodeIndex = i;
                        break;
                    }
                }

                if (iSearchNodeIndex == -1)
                    throw new Exception(pParamName + "에 해당하는 Value 값을 발견할 수 없습니다!");

                xmlParamDoc.LoadXml(xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows").Item(0).OuterXml);

                // Unlike the getter, the change is made on xmlDoc itself, so that the returned
                // OuterXml carries it.
                if (xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows//Row").Count == 1)
                { 
                    // With a single Row, only that Row's Value at the parameter's position is
                    // replaced.
                    xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows//Row//Value").Item(iSearchNodeIndex).InnerText = pParamSetString;

                    return xmlDoc.OuterXml;
                }
                else
                {
                    // Same count rule as in the getter: Value nodes divided by parameters, minus
                    // one. With several rows the same text is written into the parameter's Value
                    // in every row; for 2 rows of 3 parameters and the second parameter, nodes 1
                    // and 4 change.
                    int iValue = xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows//Value").Count / iParam - 1;

                    for (int i = 0; i <= iValue; i++)
                    {
                        // The query result is in document order, so index i * iParam +
                        // iSearchNodeIndex lands on row i.
                        xmlDoc.SelectNodes("//" + getParameterTypeToString(pParamType) + "//Rows//Value").Item(i * iParam + iSearchNodeIndex).InnerText = pParamSetString;
                    }

                    return xmlDoc.OuterXml;
                }
            }
            catch (Exception er)
            {
                throw new Exception("[GetValue@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                if (xmlDoc != null)
                    xmlDoc = null;

                if (xmlParamDoc != null)
                    xmlParamDoc = null;
            }
        }



        /// <summary>
        /// 파라미터타입을 String으로 변환
        /// </summary>
        /// <param name="pParamType"></param>
        /// <returns></returns>
        private string getParameterTypeToString(ParameterTypeEnum pParamType)
        {
            // Maps a single type to its section element name. Custom, Code and any combined flag
            // value fall through to the exception, so the Get and Set helpers work only on these
            // five sections.
            if (pParamType == ParameterTypeEnum.Select)
                return "SelectParameters";
            else if (pParamType == ParameterTypeEnum.Insert)
                return "InsertParameters";
            else if (pParamType == ParameterTypeEnum.Delete)
                return "DeleteParameters";
            else if (pParamType == ParameterTypeEnum.Update)
                return "UpdateParameters";
            else if (pParamType == ParameterTypeEnum.Execute)
                return "ExecuteParameters";
            else
                throw new Exception("해당하는 Parameter 값을 발견할 수 없습니다!");
        }

        #endregion

        #region Execute Methods

        /// <summary>
        /// Insert, Delete, Update 외에 Store Procedure를 수행하는 함수.
        /// </summary>
        /// <param name="ExecuteSP">Excute할 Storec Procedure</param>
        /// <param name="parameter">Parameter의 XMl Document</param>
        /// <returns>수행된 Rows 수</returns>
        public int Execute(string ExecuteSP, string parameter)
        {
            try
            {
                // Only the ExecuteParameters section is read, and the procedure runs once per Row.
                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter,ParameterTypeEnum.Execute);
                int rows = 0;

                // Without an ExecuteParameters section the procedure still runs once, with no
                // parameters at all.
                if (paramAssembly[ParameterTypeEnum.Execute] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Execute])
                    {
                        rows = rows + this.ExecuteParam(ExecuteSP, parameters, ParameterTypeEnum.Execute);
                    }
                }
                else
                {
                    rows = rows + this.ExecuteParam(ExecuteSP, null, ParameterTypeEnum.Execute);
                }

                return rows;
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("Error occurred while excuting .[Execute@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion
        #region Execute Params Methods

        /// <summary>
        /// Runs one stored procedure call for one row of parameters and returns ExecuteNonQuery's
        /// count. When SaveDataOut or ExecuteOut has set bContainOutParam, it also copies every
        /// non-input parameter's value into the matching Row of the shared doc.
        /// </summary>
        private int ExecuteParam(string storedProcedure, Parameters parameters, ParameterTypeEnum paramType)
        {
            // The command runs on the shared _Connection, which ConnectionOpen must already have
            // opened; ADO.NET refuses to execute on a closed connection.
            SqlCommand cmd = new SqlCommand(storedProcedure, _Connection); // Do not use ? for cmd because it can be CommandType.Text
            cmd.CommandTimeout = this.DBCommandTimeOut;

            try
            {
                // The command text is taken as a procedure name, so storedProcedure must be a bare
                // name and not a SQL statement.
                cmd.CommandType = CommandType.StoredProcedure;

                if (parameters != null)
                {
                    // Each branch passes on the type it tested, so the event sees paramType
                    // unchanged. Select, Custom and Code match no branch, which leaves the command
                    // without parameters even when parameters is not null.
                    if (paramType == ParameterTypeEnum.Insert)
                    {
                        RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Insert);
                    }
                    if (paramType == ParameterTypeEnum.Update)
                    {
                        RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Update);
                    }
                    if (paramType == ParameterTypeEnum.Delete)
                    {
                        RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Delete);
                    }
                    if (paramType == ParameterTypeEnum.Execute)
                    {
                        RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Execute);
                    }
                }

                try
                {
                    string nodePath = "";
                    // Output parameter values are filled in only after ExecuteNonQuery returns.
                    // The write-back below must therefore come after this call and before the
                    // finally block clears the parameters.
                    int returnValue = cmd.ExecuteNonQuery();

                    if (this.bContainOutParam)
                    {
                        // Picks the Row list of the section being executed. A type with no case
                        // here leaves the path empty.
                        switch (paramType)
                        {
                            case ParameterTypeEnum.Insert:
                                nodePath = "ParametersInfo/InsertParameters/Rows/Row";
                                break;
                            case ParameterTypeEnum.Delete:
                                nodePath = "ParametersInfo/DeleteParameters/Rows/Row";
                                break;
                            case ParameterTypeEnum.Update:
                                nodePath = "ParametersInfo/UpdateParameters/Rows/Row";
                                break;
                            case ParameterTypeEnum.Execute:
                                nodePath = "ParametersInfo/ExecuteParameters/Rows/Row";
                                break;
                            case ParameterTypeEnum.Custom:
                                nodePath = "ParametersInfo/CustomParameters/Rows/Row";
                                break;
                        }

                        // outRowIndex counts Rows within one section. With two insert rows and one
                        // update row, the inserts write to Insert Rows 0 and 1; the change to
                        // Update then resets the index, so the update writes to Update Row 0.
                        if (outRowType != paramType)
                        {
                            outRowType = paramType;
                            outRowIndex = 0;
                        }
                        // The post-increment takes the current Row and moves on for the next call
                        // of the same type.
                        XmlNode rowNode = doc.SelectNodes(nodePath).Item(outRowIndex++);

                        // Command parameter i is written to the Row's child i, so the command's
                        // parameters must be in the same order as the Value elements. LoadXml
                        // drops whitespace-only nodes by default, which leaves only the Value
                        // elements in ChildNodes.
                        for (int i = 0; i < cmd.Parameters.Count; i++)
                        {
                            if (cmd.Parameters[i].Direction != ParameterDirection.Input)
                            {
                                // The value is stored as its ToString text, so DBNull becomes an
                                // empty string and a date follows the current culture's format.
                                rowNode.ChildNodes.Item(i).InnerXml = cmd.Parameters[i].Value.ToString();
                            }
                        }
                    }

                    return returnValue;
                }
                finally
                {
                    // Clearing detaches the SqlParameter objects from this command. ADO.NET lets a
                    // parameter belong to only one collection at a time, so the same objects can
                    // then be added to a later command.
                    cmd.Parameters.Clear();
                }
            }
            catch (SqlException er)
            {
                // Sets HelpLink on the SqlException before wrapping it, so the marker travels with
                // it as the InnerException of the plain Exception thrown here.
                er.HelpLink = "50000";
                throw new Exception("ExecuteParam메소드 실행중 오류가 발생했읍니다.[Select@Milaria.Library.DatabaseProcess]", er);
            }
            catch (Exception er)
            {
                throw new Exception("ExecuteParam메소드 실행중 오류가 발생했읍니다.[ExecuteParam@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                // The command is disposed in every case, after the inner finally has already
                // cleared its parameters.
                cmd.Dispose();
            }
        }

        #endregion

        #region ExecuteOut Methods

        /// <summary>
        /// Insert, Delete, Update 외에 Out 파라미터가 포함된 SP를 실행하는 함수.
        /// </summary>
        /// <param name="ExecuteSP">Excute할 Storec Procedure</param>
        /// <param name="parameter">Parameter의 XMl Document</param>
        /// <returns>수행된 Rows 수</returns>
        public int ExecuteOut(string ExecuteSP, ref string parameter)
        {
            try
            {
                // Same out-parameter setup as SaveDataOut: doc holds the caller's XML so that
                // ExecuteParam can write output values into the ExecuteParameters Rows.
                doc = new XmlDocument();
                doc.XmlResolver = null;
                doc.LoadXml(parameter);
                bContainOutParam = true;

                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Execute);
                int rows = 0;

                if (paramAssembly[ParameterTypeEnum.Execute] != null)
                {
                    foreach (Parameters parameters in paramAssembly[ParameterTypeEnum.Execute])
                    {
                        rows = rows + this.ExecuteParam(ExecuteSP, parameters, ParameterTypeEnum.Execute);
                    }
                }
                else
                {
                    // Here the command gets no parameters, so the write-back in ExecuteParam has
                    // nothing to copy and the XML comes back unchanged.
                    rows = rows + this.ExecuteParam(ExecuteSP, null, ParameterTypeEnum.Execute);
                }

                parameter = doc.InnerXml.ToString();

                return rows;
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("Error occurred while excuting.[Execute@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                // Same reset as in SaveDataOut, so later calls on this instance neither write back
                // nor reuse the row position.
                bContainOutParam = false;
                outRowType = null;

                if (doc != null)
                    doc = null;
            }
        }
        
        #endregion

        #region SelectDelimited Methods

        /// <summary>
        /// string 형식으로 전송하기 위한 함수
        /// </summary>
        /// <param name="storedProcedure"></param>
        /// <param name="parameter"></param>
        /// <returns></returns>
        public string SelectDelimited(string storedProcedure, string parameter)
        {
            string returnValue = "";

            // Parses only the SelectParameters section. Only its first Row is used; any further
            // rows are ignored.
            ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

            // There are three outcomes. A null result runs the procedure without parameters; a
            // Select section runs it with its first Row; a result without that section returns an
            // empty string without calling the procedure at all.
            if (paramAssembly != null)
            {
                if (paramAssembly[ParameterTypeEnum.Select] != null)
                {
                    Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                    returnValue = this.SelectByDataReader(storedProcedure, parameters, ReturnDataTypeEnum.Delimited);
                }
                return returnValue;
            }
            else
            {
                return this.SelectByDataReader(storedProcedure, null, ReturnDataTypeEnum.Delimited);
            }
        }

        /// <summary>
        /// Goes through the same reader path as SelectDelimited but tagged DelimitedSub.
        /// DataReadertoDelimitedSub builds the same text, so both give identical output.
        /// </summary>
        public string SelectDelimited_Sub(string storedProcedure, Parameters parameters)
        {
            return this.SelectByDataReader(storedProcedure, parameters, ReturnDataTypeEnum.DelimitedSub);
        }

        #endregion

        #region SelectData Methods

        /// <summary>
        /// Dataset 형식으로 전송하기 위한 함수
        /// </summary>
        /// <param name="tableName"></param>
        /// <param name="selectSP"></param>
        /// <param name="parameter"></param>
        /// <returns></returns>
        public int SelectData(DataSet dataSet, string tableName, string selectSP, string parameter)
        {
            try
            {
                // "|" 구분자를 통해 파라미터 분리
                string[] splitTableName = tableName.Split(new char[1] { '|' });

                // "|" 구분자로 받아온 파라미터 값이 있다면 
                if (splitTableName.Length > 1)
                {
                    // A tableName containing '|' names several result sets. The whole DataSet is
                    // filled, so each result set becomes its own table, and the tables are then
                    // renamed by position.
                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);
                    // Stays 0 when the procedure runs without a parameter section, because the
                    // count from that call is not kept.
                    int rows = 0;

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            rows = this.Select(dataSet, selectSP, parameters);
                        }

                    }
                    else
                    {
                        this.Select(dataSet, selectSP, null);
                    }

                    // Each piece of tableName names the table at the same index, and blank pieces
                    // become "RESULT" plus the index, so "A||C" gives A, RESULT1 and C. A trailing
                    // '|', as in "A|", still counts as two pieces. The procedure must return at
                    // least as many result sets as there are pieces, because indexing a missing
                    // table throws.
                    for (int i = 0; i < splitTableName.Length; i++)
                    {
                        if(splitTableName.GetValue(i).ToString().Trim() == "" || splitTableName.GetValue(i).ToString() == null)
                        {
                            splitTableName[i] = "RESULT" + i.ToString();
                        }

                        if(dataSet.Tables[i] != null)
                        {
                            dataSet.Tables[i].TableName = splitTableName.GetValue(i).ToString();
                        }

                        // Each renamed table also has its DBNull cells replaced by
                        // RemoveDBNullFromDataTable.
                        this.RemoveDBNullFromDataTable(dataSet.Tables[i]);
                    }
                    return rows;
                }
                else
                {
                    DataTable dataTable;
                    // Without '|' the results go into one table. An empty tableName adds a table
                    // named after the procedure, which throws a duplicate-name error if the
                    // DataSet already has one. An existing table of the given name is reused, and
                    // Fill adds the new rows to its old ones; otherwise a new table is added.
                    if (tableName == "" || tableName == null)
                    {
                        dataTable = dataSet.Tables.Add(selectSP);
                    }
                    else
                    {
                        if (dataSet.Tables.Contains(tableName))
                            dataTable = dataSet.Tables[tableName];
                        else
                            dataTable = dataSet.Tables.Add(tableName);
                    }

                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);
                    int rows = 0;

                    if(paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            rows = this.Select(dataTable, selectSP, parameters);
                        }
                    }
                    else
                    {
                        this.Select(dataTable, selectSP, null);
                    }

                    this.RemoveDBNullFromDataTable(dataTable);
                    return rows;
                }
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectData@Milaria.Library.DatabaseProcess]", er);
            }
        }


        /// <summary>
        /// Dataset 형식으로 파라미터 배열을 전송하기 위한 함수
        /// </summary>
        /// <param name="tableNames">받을 Dataset의 Table이름</param>
        /// <param name="selectSP"></param>
        /// <param name="parameter"></param>
        /// <returns></returns>
        public int SelectData(DataSet dataSet, string[] tableNames, string selectSP, string parameter)
        {
            try
            {
                // Same parameter handling as the single-name overload, but the names come as an
                // array and no DBNull cleanup is done.
                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);
                int rows = 0;

                if (paramAssembly != null)
                {
                    if (paramAssembly[ParameterTypeEnum.Select] != null)
                    {
                        Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                        rows = this.Select(dataSet, selectSP, parameters);
                    }
                }
                else
                {
                    this.Select(dataSet, selectSP, null);
                }

                int iCount = 0;
                // Names are assigned by position. The array may be shorter than the number of
                // result sets, which leaves later tables with the adapter's default names, but it
                // may not be longer.
                for (iCount = 0; iCount < tableNames.Length; iCount++)
                {
                    dataSet.Tables[iCount].TableName = tableNames[iCount];
                }

                return rows;
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectData@Milaria.Library.DatabaseProcess]", er);
            }
        }


        /// <summary>
        /// SelectData(out) Method
        /// </summary>
        public string SelectData(string tableName, string selectSP, string parameter)
        {
            try
            {
                string strReturnValue = string.Empty;
                // Uses a private DataSet and returns only the first column of the first row of the
                // first table as text, or an empty string when there is no row. A procedure
                // returning the single row (42, "X") yields "42".
                DataSet dataset = new DataSet();

                string[] splitTableName = tableName.Split(new char[1] { '|' });

                // "|" 구분자로 받아온 파라미터 값이 있다면 
                if (splitTableName.Length > 1)
                {
                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            this.Select(dataset, selectSP, parameters);
                        }
                    }
                    else
                    {
                        this.Select(dataset, selectSP, null);
                    }

                    // Same positional renaming and DBNull cleanup as in the DataSet overload.
                    for (int i = 0; i < splitTableName.Length; i++)
                    {
                        if(splitTableName.GetValue(i).ToString().Trim() == "" || splitTableName.GetValue(i).ToString() == null)
                        {
                            splitTableName[i] = "RESULT" + i.ToString();
                        }

                        if (dataset.Tables[i] != null)
                        {
                            dataset.Tables[i].TableName = splitTableName.GetValue(i).ToString();
                        }

                        this.RemoveDBNullFromDataTable(dataset.Tables[i]);
                    }

                    // Only table 0 is read, even though every table was filled and renamed.
                    if (dataset.Tables.Count > 0 && dataset.Tables[0].Rows.Count > 0)
                    {
                        strReturnValue = dataset.Tables[0].Rows[0][0].ToString();
                    }

                    return strReturnValue;
                }
                else
                {
                    DataTable dataTable;
                    if (tableName == "" || tableName == null)
                    {
                        dataTable = dataset.Tables.Add(selectSP);
                    }
                    else
                    {
                        if (dataset.Tables.Contains(tableName))
                            dataTable = dataset.Tables[tableName];
                        else
                            dataTable = dataset.Tables.Add(tableName);
                    }

                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            this.Select(dataTable, selectSP, parameters);
                        }
                    }
                    else
                    {
                        this.Select(dataTable, selectSP, null);
                    }

                    this.RemoveDBNullFromDataTable(dataTable);

                    // DBNull cleanup has already run, so a NULL in an int first cell comes back as
                    // "0" and a NULL in a string cell as "".
                    if (dataset.Tables.Count > 0 && dataset.Tables[0].Rows.Count > 0)
                    {
                        strReturnValue = dataset.Tables[0].Rows[0][0].ToString();
                    }

                    return strReturnValue;
                }
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectData@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Dataset 형식으로 파라미터 배열을 전송하기 위한 함수
        /// </summary>
        /// <param name="tableNames">받을 Dataset의 Table이름</param>
        /// <param name="selectSP"></param>
        /// <param name="parameter"></param>
        /// <returns></returns>
        public string SelectData(string[] tableNames, string selectSP, string parameter)
        {
            try
            {
                // Same as the string-name overload, except that there is no DBNull cleanup; a NULL
                // first cell comes back as "" through DBNull's ToString.
                string strReturnValue = string.Empty;
                DataSet dataset = new DataSet();

                ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

                if (paramAssembly != null)
                {
                    if (paramAssembly[ParameterTypeEnum.Select] != null)
                    {
                        Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                        this.Select(dataset, selectSP, parameters);
                    }
                }
                else
                {
                    this.Select(dataset, selectSP, null);
                }

                int iCount = 0;
                for (iCount = 0; iCount < tableNames.Length; iCount++)
                {
                    dataset.Tables[iCount].TableName = tableNames[iCount];
                }

                if (dataset.Tables.Count > 0 && dataset.Tables[0].Rows.Count > 0)
                {
                    strReturnValue = dataset.Tables[0].Rows[0][0].ToString();
                }

                return strReturnValue;
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectData@Milaria.Library.DatabaseProcess]", er);
            }
        }
        #endregion
        #region SelelctDataEx Methods

        /// <summary>
        /// Dataset 형식으로 전송하기 위한 함수
        /// </summary>
        /// <param name="tableName"></param>
        /// <param name="selectSP"></param>
        /// <param name="parameter"></param>
        /// <returns></returns>
        public byte[] SelectDataEx(string tableName, string selectSP, string parameter, ref int count_ref)
        {
            // Builds the DataSet the same way as SelectData, then returns the bytes that
            // SerializeUtil.SoapSerializeWithCompress produces for the whole DataSet.
            DataSet dataSet = new DataSet();

            try
            {
                // "|" 구분자를 통해 파라미터 분리
                string[] splitTableName = tableName.Split(new char[1] { '|' });

                // "|" 구분자로 받아온 파라미터 값이 있다면 
                if (splitTableName.Length > 1)
                {
                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            // count_ref receives Fill's row count only when a Select section
                            // exists; otherwise it keeps the value the caller passed in.
                            count_ref = this.Select(dataSet, selectSP, parameters);
                        }

                    }
                    else
                    {
                        this.Select(dataSet, selectSP, null);
                    }

                    // Same positional renaming as in SelectData: blank pieces become "RESULT" plus
                    // the index, and every piece needs a matching result table.
                    for (int i = 0; i < splitTableName.Length; i++)
                    {
                        if (splitTableName.GetValue(i).ToString().Trim() == "" || splitTableName.GetValue(i).ToString() == null)
                        {
                            splitTableName[i] = "RESULT" + i.ToString();
                        }

                        if (dataSet.Tables[i] != null)
                        {
                            dataSet.Tables[i].TableName = splitTableName.GetValue(i).ToString();
                        }

                        this.RemoveDBNullFromDataTable(dataSet.Tables[i]);
                    }

                    byte[] byteArray = SerializeUtil.SoapSerializeWithCompress(dataSet);

                    return byteArray;
                }
                else
                {
                    DataTable dataTable;
                    if (tableName == "" || tableName == null)
                    {
                        dataTable = dataSet.Tables.Add(selectSP);
                    }
                    else
                    {
                        if (dataSet.Tables.Contains(tableName))
                            dataTable = dataSet.Tables[tableName];
                        else
                            dataTable = dataSet.Tables.Add(tableName);
                    }

                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            count_ref = this.Select(dataTable, selectSP, parameters);
                        }
                    }
                    else
                    {
                        this.Select(dataTable, selectSP, null);
                    }

                    this.RemoveDBNullFromDataTable(dataTable);

                    byte[] byteArray = SerializeUtil.SoapSerializeWithCompress(dataSet);

                    return byteArray;
                }
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectDataEx@Milaria.Library.DatabaseProcess]", er);
            }
        }


        /// <summary>
        /// Same as the overload above, but fills the caller's DataSet, so the caller gets the
        /// tables both in dataSet and in the returned bytes.
        /// </summary>
        public byte[] SelectDataEx(DataSet dataSet, string tableName, string selectSP, string parameter, ref int count_ref)
        {
            try
            {
                // "|" 구분자를 통해 파라미터 분리
                string[] splitTableName = tableName.Split(new char[1] { '|' });

                // "|" 구분자로 받아온 파라미터 값이 있다면 
                if (splitTableName.Length > 1)
                {
                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);
                    int rows = 0;

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            rows = this.Select(dataSet, selectSP, parameters);
                            // As in the other overload, count_ref changes only when a Select
                            // section exists.
                            count_ref = rows;
                        }

                    }
                    else
                    {

                        this.Select(dataSet, selectSP, null);

                    }

                    for (int i = 0; i < splitTableName.Length; i++)
                    {
                        if (splitTableName.GetValue(i).ToString().Trim() == "" || splitTableName.GetValue(i).ToString() == null)
                        {
                            splitTableName[i] = "RESULT" + i.ToString();
                        }

                        if (dataSet.Tables[i] != null)
                        {
                            dataSet.Tables[i].TableName = splitTableName.GetValue(i).ToString();
                        }

                        this.RemoveDBNullFromDataTable(dataSet.Tables[i]);
                    }

                    byte[] byteArray = SerializeUtil.SoapSerializeWithCompress(dataSet);

                    return byteArray;
                }
                else
                {
                    DataTable dataTable;
                    if (tableName == "" || tableName == null)
                    {
                        dataTable = dataSet.Tables.Add(selectSP);
                    }
                    else
                    {
                        if (dataSet.Tables.Contains(tableName))
                            dataTable = dataSet.Tables[tableName];
                        else
                            dataTable = dataSet.Tables.Add(tableName);
                    }

                    ParametersCollectionAssembly paramAssembly = XMLtoParametersCollectionAssembly(parameter, ParameterTypeEnum.Select);
                    int rows = 0;

                    if (paramAssembly != null)
                    {
                        if (paramAssembly[ParameterTypeEnum.Select] != null)
                        {
                            Parameters parameters = paramAssembly[ParameterTypeEnum.Select][0];

                            rows = this.Select(dataTable, selectSP, parameters);
                            count_ref = rows;
                        }
                    }
                    else
                    {
                        this.Select(dataTable, selectSP, null);
                    }

                    this.RemoveDBNullFromDataTable(dataTable);

                    byte[] byteArray = SerializeUtil.SoapSerializeWithCompress(dataSet);

                    return byteArray;
                }
            }
            catch (SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("자료 조회간 오류가 발생했습니다.[SelectDataEx@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion

        #region DataTable NULL 제거 Methods

        /// <summary>
        /// DataTable 에서 DBNull Records 를 제거한다.
        /// </summary>
        /// <param name="table">DBNull 레코드가 있는 DataTable</param>
        /// <returns>DBNull 이 제거된 DataTable</returns>
        /// <remarks>
        /// WebMethod 를 이용하여 DataSet 을 XML 로 전송할 때 DBNull 이 있으면 오류가 발생하기 때문에 추가함.
        /// http://msdn.microsoft.com/library/default.asp?url=/library/en-us/dnxmlnet/html/dotnetxmlfaq.asp
        /// </remarks>
        public DataTable RemoveDBNullFromDataTable(DataTable table)
        {
            try
            {
                // Rows are changed in place, so the returned table is the same object that was
                // passed in.
                foreach (DataRow row in table.Rows)
                {
                    // Only the length of ItemArray is used, which equals the column count;
                    // ItemArray builds a fresh copy on every access.
                    for (int i = 0; i < row.ItemArray.Length; i++)
                    {
                        // DBNull 이 있으면 Empty 으로 변경.
                        if (row[i] == DBNull.Value)
                        {
                            // Only the nine listed numeric types get 0; every other type gets an
                            // empty string. A column that cannot take "", such as DateTime, makes
                            // the assignment throw, and the exception is wrapped below.
                            if (table.Columns[i].DataType.FullName == "System.Int32" ||
                                table.Columns[i].DataType.FullName == "System.Decimal" ||
                                table.Columns[i].DataType.FullName == "System.Double" ||
                                table.Columns[i].DataType.FullName == "System.Int16" ||
                                table.Columns[i].DataType.FullName == "System.Int64" ||
                                table.Columns[i].DataType.FullName == "System.Single" ||
                                table.Columns[i].DataType.FullName == "System.UInt16" ||
                                table.Columns[i].DataType.FullName == "System.UInt32" ||
                                table.Columns[i].DataType.FullName == "System.UInt64")
                            {
                                row[i] = 0;
                            }
                            else
                            {
                                row[i] = ""; // 값은 존재하지만 외부표시가 안됨. 그래서 빈 값으로 대체
                            }
                        }
                    }
                }

                // Commits the replacements, so the rows report Unchanged afterwards and the
                // substituted values are not seen as edits by later change tracking. This also
                // commits any changes that were already pending in the table.
                table.AcceptChanges();
                return table;
            }
            catch (Exception er)
            {
                throw new Exception("DataTable로부터 DBNull 값을 제거 도중 에러가 발생하였습니다..[RemoveDBNullFromDataTable@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion

        #region Select Methods

        /// <summary>
        /// Dataset 형식으로 전송하기 위한 함수
        /// </summary>
        /// <param name="dataTable">DataTable to fill</param>
        /// <param name="storedProcedure">Stored Procedure</param>
        /// <param name="parameters">the strongly typed collection of Parameter</param>
        /// <returns>fill된 행의 갯수</returns>
        public int Select(DataTable dataTable, string storedProcedure, Parameters parameters)
        {
            // Same command setup as the other paths. The parameters go through
            // RaiseSetParametersEvent as type Select.
            SqlCommand cmd = new SqlCommand(storedProcedure, _Connection);// Do not use ? for cmd because it can be CommandType.Text
            cmd.CommandTimeout = this.DBCommandTimeOut;

            try
            {
                cmd.CommandType = CommandType.StoredProcedure;

                if (parameters != null)
                {
                    RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Select);
                }

                try
                {
                    // Fill opens and afterwards closes the connection only when it finds it
                    // closed; with the shared connection already open, it leaves it open.
                    SqlDataAdapter _Adapter = new SqlDataAdapter(cmd);

                    try
                    {
                        // Returns the number of rows added or refreshed in the table, which the
                        // SelectData overloads pass on.
                        return _Adapter.Fill(dataTable);
                    }
                    finally
                    {
                        _Adapter.Dispose();
                    }
                }
                finally
                {
                    // Cleared after Fill and before the outer finally disposes the command, which
                    // detaches the parameters as in ExecuteParam.
                    cmd.Parameters.Clear();
                }
            }
            catch(SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("Select메소드 실행중 오류가 발생했읍니다.[Select@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                cmd.Dispose();
            }
        }

        /// <summary>
        /// Dataset 형식으로 전송하기 위한 함수
        /// </summary>
        /// <param name="dataSet">DataSet to fill</param>
        /// <param name="storedProcedure">Stored Procedure</param>
        /// <param name="parameters">the strongly typed collection of Parameter</param>
        /// <returns>fill된 행의 갯수</returns>
        public int Select(DataSet dataSet, string storedProcedure, Parameters parameters)
        {
            SqlCommand cmd = new SqlCommand(storedProcedure, _Connection);// Do not use ? for cmd because it can be CommandType.Text
            cmd.CommandTimeout = this.DBCommandTimeOut;

            try
            {
                cmd.CommandType = CommandType.StoredProcedure;

                if (parameters != null)
                {
                    RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Select);
                }

                try
                {
                    SqlDataAdapter _Adapter = new SqlDataAdapter(cmd);

                    try
                    {
                        // Filling a DataSet maps each result set of the procedure to its own
                        // table; new tables get the default names Table, Table1 and so on.
                        return _Adapter.Fill(dataSet);
                    }
                    finally
                    {
                        _Adapter.Dispose();
                    }
                }
                finally
                {
                    cmd.Parameters.Clear();
                }
            }
            catch(SqlException er)
            {
                throw er;
            }
            catch (Exception er)
            {
                throw new Exception("Select메소드 실행중 오류가 발생했읍니다.[Select@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                cmd.Dispose();
            }
        }

        #endregion
        #region SelectXML & SelectDelimited & SelectByDataReader Methods

        public string SelectXML(string storedProcedure, Parameters parameters)
        {
            return this.SelectByDataReader(storedProcedure, parameters, ReturnDataTypeEnum.XML);
        }

        public string SelectDelimited(string storedProcedure, Parameters parameters)
        {
            return this.SelectByDataReader(storedProcedure, parameters, ReturnDataTypeEnum.Delimited);
        }

        /// <summary>
        /// Runs the procedure through a reader and turns the rows into a string in the requested
        /// format. Only the first result set is converted, because no converter calls NextResult.
        /// </summary>
        private string SelectByDataReader(string storedProcedure, Parameters parameters, ReturnDataTypeEnum returnDataType)
        {
            SqlCommand cmd = new SqlCommand(storedProcedure, _Connection);// Do not use ? for cmd because it can be CommandType.Text
            cmd.CommandTimeout = this.DBCommandTimeOut;

            try
            {
                cmd.CommandType = CommandType.StoredProcedure;

                if (parameters != null)
                {
                    RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Select);
                }

                try
                {
                    SqlDataReader dataReader = cmd.ExecuteReader();
                    try
                    {
                        if (returnDataType == ReturnDataTypeEnum.XML)
                        {
                            // In XML form the rows are wrapped in a "Rows" root element.
                            return this.DataReadertoXML("Rows", dataReader);
                        }
                        else if (returnDataType == ReturnDataTypeEnum.Delimited)
                        {
                            return this.DataReadertoDelimited(dataReader);
                        }
                        else if (returnDataType == ReturnDataTypeEnum.DelimitedSub)
                        {
                            return this.DataReadertoDelimitedSub(dataReader);
                        }
                        else
                        {
                            throw new Exception("정의되지 않은 형식으로 Return값을 요청하셨읍니다.[SelectByDataReader@Milaria.Library.DatabaseProcess]");
                        }
                    }
                    finally
                    {
                        // The reader is closed before the parameters are cleared and the command
                        // disposed. The connection stays open, because the reader was opened
                        // without CloseConnection.
                        dataReader.Close();
                    }
                }
                finally
                {
                    cmd.Parameters.Clear();
                }
            }
            catch (Exception er)
            {
                // Every exception, SqlException included, is wrapped here, unlike in Select.
                throw new Exception("Select메소드 실행중 오류가 발생했읍니다.[Select@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                cmd.Dispose();
            }
        }

        #endregion
        #region Select ( with DataReader ) Methods

        /// <summary>
        /// stored procedure 에 파라미터를 넘기지않는 overloaded된 SelectReader 메서드
        /// </summary>
        /// <param name="storedProcedure">stored procedure</param>
        /// <returns>a SqlDataReader</returns>
        public SqlDataReader SelectReader(string storedProcedure)
        {
            // Passes an empty Parameters instead of null, so subscribers to SetParameters are
            // still raised.
            return this.SelectReader(storedProcedure, new Parameters(), CommandBehavior.CloseConnection);
        }

        /// <summary>
        /// overloaded된 SelectReader 메서드
        /// </summary>
        /// <param name="storedProcedure">Stored procedure</param>
        /// <param name="Parameters">SelectParameters</param>
        /// <returns>a SqlDataReader</returns>
        public SqlDataReader SelectReader(string storedProcedure, Parameters Parameters)
        {
            // Defaults to CloseConnection: closing the returned reader also closes the shared
            // _Connection, and later calls on this instance need ConnectionOpen again.
            return this.SelectReader(storedProcedure, Parameters, CommandBehavior.CloseConnection);
        }

        /// <summary>
        /// overloaded된 SelectReader 메서드
        /// </summary>
        /// <param name="storedProcedure">Stored procedure</param>
        /// <param name="parameters">SelectParameters</param>
        /// <param name="commandBehavior">CommandBehavior</param>
        /// <returns>a SqlDataReader</returns>
        public SqlDataReader SelectReader(string storedProcedure, Parameters parameters, CommandBehavior commandBehavior)
        {
            // The caller owns the returned reader and must close it. While it is open the shared
            // connection is busy, so other commands on this instance fail unless the connection
            // allows multiple active result sets.
            try
            {
                SqlCommand cmd = new SqlCommand(storedProcedure, _Connection);// Do not use ? for cmd because it can be CommandType.Text
                cmd.CommandTimeout = this.DBCommandTimeOut;
                cmd.CommandType = CommandType.StoredProcedure;

                if (parameters != null)
                {
                    RaiseSetParametersEvent(cmd, parameters, ParameterTypeEnum.Select);
                }

                try
                {
                    return cmd.ExecuteReader(commandBehavior);
                }
                finally
                {
                    // Clear runs as soon as ExecuteReader returns, before the caller reads any
                    // rows.
                    cmd.Parameters.Clear();
                }
            }
            catch (Exception er)
            {
                throw new Exception("Select메소드 실행중 오류가 발생했읍니다.[SelectReader@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion
        #region FindCode Methods

        /// <summary>
        /// WindowsApplication 초기화시 빨리 값을 가져오기 위해 사용
        /// </summary>
        public string FindCode(string storedProcedure, string parameter)
        {
            // Returns the first result set as XML under a "CodeFind" root. The first Row of the
            // CodeParameters section is bound directly through SetParametersTo, without raising
            // SetParameters.
            SqlCommand cmd = new SqlCommand(storedProcedure, _Connection);// Do not use ? for cmd because it can be CommandType.Text
            cmd.CommandTimeout = this.DBCommandTimeOut;

            try
            {
                cmd.CommandType = CommandType.StoredProcedure;

                ParametersCollection paramSC = XMLtoParametersCollection(parameter, ParameterTypeEnum.Code);
                // An empty CodeParameters section is rejected instead of running the procedure
                // without parameters.
                if (paramSC.Count > 0)
                {
                    paramSC[0].SetParametersTo(cmd.Parameters, paramSC[0]);
                }
                else
                {
                    throw new Exception("파라미터가 적당하지 않습니다.[FindCode@Milaria.Library.DatabaseProcess]");
                }

                SqlDataReader dataReader = cmd.ExecuteReader();

                try
                {
                    return this.DataReadertoXML("CodeFind", dataReader);
                }
                finally
                {
                    dataReader.Close();
                }
            }
            catch (Exception er)
            {
                throw new Exception("FindCode메소드 실행중 오류가 발생했습니다.[FindCode@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion
        #region DataReader -> XML Methods

        /// <summary>
        /// Writes a root element called name, one Row element per record, and one child per column
        /// named after that column and holding its text. Columns ID and NAME with the row (1, "A")
        /// give
        /// &lt;Rows&gt;&lt;Row&gt;&lt;ID&gt;1&lt;/ID&gt;&lt;NAME&gt;A&lt;/NAME&gt;&lt;/Row&gt;&lt;/Rows&gt;
        /// for name "Rows". No XML declaration is written, and NULL values become empty elements.
        /// </summary>
        public string DataReadertoXML(string name, SqlDataReader dataReader)
        {
            // Column names are read once, before the loop, so each row only reads values.
            string[] fieldNames = new string[dataReader.FieldCount];

            int fieldCount = dataReader.FieldCount;
            for (int i = 0; i < fieldCount; i++)
            {
                fieldNames[i] = dataReader.GetName(i);
            }

            MemoryStream mStream = new MemoryStream();
            try
            {
                // A null encoding makes XmlTextWriter write UTF-8, which the StreamReader below
                // reads by default.
                XmlTextWriter writer = new XmlTextWriter(mStream, null);
                try
                {
                    writer.WriteStartElement(name);

                    while (dataReader.Read())
                    {
                        writer.WriteStartElement("Row");
                        for (int i = 0; i < fieldCount; i++)
                        {
                            writer.WriteElementString(fieldNames[i], dataReader[i].ToString());
                        }
                        writer.WriteEndElement();
                    }

                    writer.WriteEndElement();
                    // Flush pushes buffered output into the stream before it is rewound; without
                    // it the returned string could be cut short.
                    writer.Flush();

                    // Rewinds the stream so the StreamReader starts at the first byte written.
                    mStream.Position = 0;

                    StreamReader sReader = new StreamReader(mStream);
                    try
                    {
                        return sReader.ReadToEnd();
                    }
                    finally
                    {
                        sReader.Close();
                    }
                }
                finally
                {
                    writer.Close();
                }
            }
            catch (Exception er)
            {
                throw new Exception("데이터 변환 중 오류가 발생했습니다.[DataReadertoXML@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                mStream.Close();
            }
        }

        #endregion
        #region DataReader -> Delimited Methods

        /// <summary>
        /// Appends each field value followed by the whole ColDelimited array, and each row followed
        /// by the whole RowDelimited array. With the defaults, the rows (1, "A") and (2, NULL) give
        /// "1|\tA|\t|\n2|\t|\t|\n", because a NULL field appends nothing.
        /// </summary>
        public string DataReadertoDelimited(SqlDataReader dataReader)
        {
            try
            {
                StringBuilder output = new StringBuilder();

                while (dataReader.Read())
                {
                    for (int i = 0; i < dataReader.FieldCount; i++)
                    {
                        output.Append(dataReader[i]);
                        output.Append(this._ColDelimited);
                    }
                    output.Append(this._RowDelimited);
                }
                return output.ToString();
            }
            catch (Exception er)
            {
                throw new Exception("데이터 변환 중 오류가 발생했습니다.[DataReadertoDelimited@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Same body as DataReadertoDelimited, so the output format is identical.
        /// </summary>
        public string DataReadertoDelimitedSub(SqlDataReader dataReader)
        {
            try
            {
                StringBuilder output = new StringBuilder();

                while (dataReader.Read())
                {
                    for (int i = 0; i < dataReader.FieldCount; i++)
                    {
                        output.Append(dataReader[i]);
                        output.Append(this._ColDelimited);
                    }
                    output.Append(this._RowDelimited);
                }
                return output.ToString();
            }
            catch (Exception er)
            {
                throw new Exception("데이터 변환 중 오류가 발생했습니다.[DataReadertoDelimited@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion
        #region RaiseSetParametersEvent

        /// <summary>
        /// Binds parameters to the command. With subscribers, the event runs first with command as
        /// sender; handlers may change or replace e.Parameters, and SetParametersTo is then called
        /// on the original parameters with e.Parameters as the second argument. Without
        /// subscribers, parameters itself is passed as that argument.
        /// </summary>
        private void RaiseSetParametersEvent(SqlCommand command, Parameters parameters, ParameterTypeEnum parameterType)
        {
            try
            {
                if (_SetParameters != null)
                {
                    // A fresh args object for each call carries the type, so one handler can treat
                    // Select, Insert, Update, Delete and Execute differently.
                    SetParametersEventArgs e = new SetParametersEventArgs();

                    e.ParameterType = parameterType;
                    e.Parameters = parameters;

                    _SetParameters(command, e);

                    if (command != null)
                    {
                        parameters.SetParametersTo(command.Parameters, e.Parameters);
                    }
                }
                else if (command != null)
                {
                    parameters.SetParametersTo(command.Parameters, parameters);
                }
            }
            catch (Exception er)
            {
                throw new Exception("이벤트 발생 중 오류가 발생했습니다.[RaiseSetParametersEvent@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion
        #region SqlBulkInsert Methods

        /// <summary>
        /// Copies every row of table into the server table tableName over the shared open
        /// connection. Without column mappings, SqlBulkCopy matches source and destination columns
        /// by position.
        /// </summary>
        public void SqlBulkCopy(string tableName, DataTable table)
        {
            using (SqlBulkCopy bc = new SqlBulkCopy(_Connection))
            {
                try
                {
                    bc.DestinationTableName = tableName;
                    bc.WriteToServer(table);
                    bc.Close();
                }
                catch (Exception er)
                {
                    throw new Exception("자료 저장간 오류가 발생했습니다.[SqlBulkInsert@Milaria.Library.DatabaseProcess]", er);
                }
            }
        }
        #endregion
        #region Option XML -> Parameters ( Advanced )

        /// <summary>
        /// Walks the XML once with a forward-only reader and builds one ParametersCollection per
        /// requested section, keyed by its type. Sections not requested in parameterType are passed
        /// over node by node.
        /// </summary>
        public ParametersCollectionAssembly XMLtoParametersCollectionAssembly(string xml, ParameterTypeEnum parameterType)
        {
            bool select = false, insert = false, delete = false, update = false, execute = false, custom = false, code = false;

            // Splits the flag value into booleans that decide which section names are parsed
            // below.
            CheckParameterTypeEnum(parameterType, ref select, ref insert, ref delete, ref update, ref execute, ref custom, ref code);

            try
            {
                StringReader strRead = new StringReader(xml);
                // XmlTextReader reports whitespace nodes by default, and every step in this parser
                // advances exactly one node, so the XML must have no whitespace between elements.
                XmlTextReader reader = new XmlTextReader(strRead);
                reader.XmlResolver = null;

                ParametersCollectionAssembly systemParamsCollectionGroup = new ParametersCollectionAssembly();

                // After these two reads, the name of the current node decides everything. An empty
                // name makes the method return null, which the Select helpers treat as running
                // without parameters.
                reader.Read(); // XML 선언 SKIP
                string chkStr = "";
                reader.Read(); // ParametersInformation Node SKIP
                chkStr = reader.Name;

                if (chkStr != "")
                {
                    // The loop stops at the next node named ParametersInfo. For any section to be
                    // parsed, the second read above must therefore land inside the root, on the
                    // first section.
                    while (chkStr != "ParametersInfo")
                    {
                        if (select == true && chkStr == "SelectParameters")
                        {
                            // XMLtoParametersCollection consumes the whole section and leaves the
                            // reader on the section's end tag; the Read below then moves on to the
                            // next section.
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Select, XMLtoParametersCollection(reader, ParameterTypeEnum.Select)); ;
                        }
                        else if (insert == true && chkStr == "InsertParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Insert, XMLtoParametersCollection(reader, ParameterTypeEnum.Insert)); ;
                        }
                        else if (delete == true && chkStr == "DeleteParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Delete, XMLtoParametersCollection(reader, ParameterTypeEnum.Delete)); ;
                        }
                        else if (update == true && chkStr == "UpdateParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Update, XMLtoParametersCollection(reader, ParameterTypeEnum.Update)); ;
                        }
                        else if (execute == true && chkStr == "ExecuteParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Execute, XMLtoParametersCollection(reader, ParameterTypeEnum.Execute)); ;
                        }
                        else if (custom == true && chkStr == "CustomParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Custom, XMLtoParametersCollection(reader, ParameterTypeEnum.Custom)); ;
                        }
                        else if (code == true && chkStr == "CodeParameters")
                        {
                            systemParamsCollectionGroup.Add(ParameterTypeEnum.Code, XMLtoParametersCollection(reader, ParameterTypeEnum.Code)); ;
                        }

                        // Advances one node. For a section that is not requested, this walks
                        // through all of its descendants until a requested section or the closing
                        // ParametersInfo is reached.
                        reader.Read();
                        chkStr = reader.Name;
                    }
                    return systemParamsCollectionGroup;
                }
                else
                {
                    return null;
                }
            }
            catch (Exception er)
            {
                throw new Exception("파라미터 해석 중 오류가 발생했습니다.[XMLtoParametersCollectionAssembly@Milaria.Library.DatabaseProcess]", er);
            }
        }

        public ParametersCollection XMLtoParametersCollection(string xml, ParameterTypeEnum parameterType)
        {
            // Indexes the parsed result by one type. XML that yields a null result makes this line
            // throw NullReferenceException.
            return this.XMLtoParametersCollectionAssembly(xml, parameterType)[parameterType];
        }

        /// <summary>
        /// Parses one section, starting at the reader's current position on the section's start
        /// tag; Parameters_Row_Access holds the exact node sequence.
        /// </summary>
        public ParametersCollection XMLtoParametersCollection(XmlTextReader reader, ParameterTypeEnum parameterType)
        {
            try
            {
                ParametersCollection paramsCol = new ParametersCollection();

                // Holds the parameter definitions that every Row copies as its template.
                Parameters _Params = new Parameters();

                this.Parameters_Row_Access(reader, _Params, parameterType, paramsCol);

                return paramsCol;
            }
            catch (Exception er)
            {
                throw new Exception("파라미터 해석 중 오류가 발생했습니다.[XMLtoParametersCollection@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Expects this exact order, with nothing in between: Parameters; for each Parameter the
        /// children ParameterName, Direction, Precision, Scale, Size and SqlDbType; then Rows, with
        /// Row elements of Value children. Every Read moves one node, so a comment or a reordered
        /// child shifts the sequence and produces wrong fields or parse errors.
        /// </summary>
        private void Parameters_Row_Access(XmlTextReader reader, Parameters _Params, ParameterTypeEnum parameterType, ParametersCollection paramsCol)
        {
            int i = 0;
            string strName = null, strDirection = null, strScale = null, strPrecision = null, strSize = null, strSqlDbType = null;

            try
            {
                // Parameters Access
                reader.Read();

                // </Parameter>를 만날때 까지
                reader.Read();
                // A section without Parameter elements skips this loop and leaves _Params empty.
                if (reader.Name == "Parameter")
                {
                    while (reader.Name == "Parameter")
                    {
                        // <ParameterName>
                        reader.Read();
                        // ReadString returns the element's text and leaves the reader on its end
                        // tag, so the next Read reaches the start tag of the following sibling.
                        strName = reader.ReadString();
                        // <Direction>
                        reader.Read();
                        strDirection = reader.ReadString();
                        // <Precision>
                        reader.Read();
                        strPrecision = reader.ReadString();
                        // <Scale>
                        reader.Read();
                        strScale = reader.ReadString();
                        //	<Size>
                        reader.Read();
                        strSize = reader.ReadString();
                        // <SqlDbType>
                        reader.Read();
                        strSqlDbType = reader.ReadString();

                        // Direction and SqlDbType must be enum member names, such as Input or
                        // VarChar, which Enum.Parse matches case-sensitively here. Size must be an
                        // int, and Precision and Scale bytes from 0 to 255; anything else throws
                        // and is wrapped. A valid definition is @ID, Output, 0, 0, 4, Int.
                        _Params.Add(new SqlParameter(strName, (SqlDbType)Enum.Parse(typeof(SqlDbType), strSqlDbType), int.Parse(strSize), (ParameterDirection)Enum.Parse(typeof(ParameterDirection), strDirection), false, Byte.Parse(strPrecision), Byte.Parse(strScale), null, DataRowVersion.Default, null));

                        // </Parameter>와 <Parameter>를 SKIP
                        reader.Read();
                        reader.Read();
                    }
                }
                // </Parameters>를 SKIP
                reader.Read();

                // Rows Access
                if (reader.Name == "Rows")
                {
                    // </Rows>를 SKIP
                    reader.Read();

                    // </Row>를 만날때 까지
                    while (reader.Name == "Row")
                    {
                        // Each Row gets its own SqlParameter copies of the templates, so rows
                        // never share a parameter object and each row can join its own command.
                        Parameters _Param = new Parameters();

                        for (int idx = 0; idx < _Params.Count; idx++)
                        {
                            _Param.Add(new SqlParameter(_Params[idx].ParameterName, _Params[idx].SqlDbType, _Params[idx].Size, _Params[idx].Direction, false, _Params[idx].Precision, _Params[idx].Scale, null, DataRowVersion.Default, null));
                        }

                        reader.Read();

                        // </Value>를 만날때 까지
                        while (reader.Name == "Value")
                        {
                            // Values are assigned by position: the k-th Value fills the k-th
                            // declared parameter. Each value is stored as a string, and conversion
                            // to the parameter's SqlDbType is left to execution time.
                            _Param[i].Value = reader.ReadString().ToString();
                            // The literal text DBNULL is the only way to send a database NULL; an
                            // empty Value stays an empty string.
                            if ((string)_Param[i].Value == "DBNULL")
                            {
                                _Param[i].Value = System.DBNull.Value;
                            }
                            i++;
                            // </Value>한줄 넘기기
                            reader.Read();
                        }
                        paramsCol.Add(_Param);

                        // </Row>와 <Row>를 SKIP
                        reader.Read();

                        // Reset so the next Row fills from its first parameter again.
                        i = 0;
                    }

                    // </Rows>를 SKIP
                    reader.Read();
                }
            }
            catch (Exception er)
            {
                throw new Exception("파라미터 해석 중 오류가 발생했습니다.[Parameters_Row_Access@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Decomposes a combined ParameterTypeEnum by testing members from Custom down to Select:
        /// whenever the remaining value is at least a member's value, that value is subtracted and
        /// the member's flag set. This picks out the right members when each member's value exceeds
        /// the sum of all smaller ones. For instance, if Insert, Delete and Update were 2, 4 and 8,
        /// then 14 would lose 8, 4 and 2 in turn.
        /// </summary>
        public static void CheckParameterTypeEnum(ParameterTypeEnum parameterType, ref bool select, ref bool insert, ref bool delete, ref bool update, ref bool execute, ref bool custom, ref bool code)
        {
            try
            {
                select = false;
                insert = false;
                delete = false;
                update = false;
                execute = false;
                custom = false;

                // Subtracting two enum values gives the underlying integer, so this compares the
                // remaining value with Custom's value.
                if (parameterType - ParameterTypeEnum.Custom >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Custom);
                    custom = true;
                }
                if (parameterType - ParameterTypeEnum.Code >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Code);
                    code = true;
                }
                if (parameterType - ParameterTypeEnum.Execute >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Execute);
                    execute = true;
                }
                if (parameterType - ParameterTypeEnum.Update >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Update);
                    update = true;
                }
                if (parameterType - ParameterTypeEnum.Delete >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Delete);
                    delete = true;
                }
                if (parameterType - ParameterTypeEnum.Insert >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Insert);
                    insert = true;
                }
                if (parameterType - ParameterTypeEnum.Select >= 0)
                {
                    parameterType = (ParameterTypeEnum)(parameterType - ParameterTypeEnum.Select);
                    select = true;
                }
            }
            catch (Exception er)
            {
                throw new Exception(" Error occurred while excuting CheckParameterTypeEnum method.[CheckParameterTypeEnum@Milaria.Library.DatabaseProcess]", er);
            }
        }
        #endregion

        #region Find Security Connection Key & Connection String

        /// <summary>
        /// Builds _Connection from a connection string keyed by _SystemCode. The decrypted security
        /// file is used when it exists, and the plain debug file otherwise; an empty result throws.
        /// </summary>
        private void CreateConnection()
        {
            #region NORTHWIND만 사용되는 코드

            // For NORTHWIND no connection is created here, so _Connection keeps its current value.
            if (this._SystemCode == "NORTHWIND")
            {
                return;
            }

            #endregion

            string strConnectionString;

            #region 보안폴더로부터 연결코드를 가져온다.

            strConnectionString = "";

            if (GetSecurityFileInfo())
            {

                // The security file is decrypted and searched for an element named after the
                // system code.
                GetSecurityConnectionString(SECRET_KEY, _SystemCode, ref strConnectionString);

            }
            else
            {

                // 보안파일이 없을 경우 디버깅용 연결문자열 파일에서 처리함.

                GetDebugConnectionString(_SystemCode, ref strConnectionString);

            }

            #endregion

            // A code found in neither file leaves the string empty and ends in the exception
            // below, rather than in a connection with no settings.
            if (strConnectionString.Length > 0)
            {
                this._Connection = new System.Data.SqlClient.SqlConnection(strConnectionString);
            }
            else
            {
                throw new Exception("지정하신 연결 문자열이 존재하지 않읍니다.[CreateConnection@Milaria.Library.DatabaseProcess]");
            }
        }

        /// <summary>
        /// Looks up the element whose name equals the enum member's name in the SystemCommon file.
        /// Returns "" when the folder or file is missing.
        /// </summary>
        public string GetCommonInfo(CommonInfoEnum pSearchInfo)
        {
            try
            {
                string strReturnValue = "";

                GetSystemCommon(ref strReturnValue, pSearchInfo.ToString());

                return strReturnValue;
            }
            catch (Exception er)
            {
                throw new Exception("[GetCommonInfo@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Uses pNo_Saup itself as the element name to look up in the SystemCommon file.
        /// </summary>
        public string GetCertInfo(string pNo_Saup)
        {
            try
            {
                string strReturnValue = "";

                GetSystemCommon(ref strReturnValue, "", pNo_Saup);

                return strReturnValue;
            }
            catch (Exception er)
            {
                throw new Exception("[GetCommonInfo@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// SystemCommon.config 파일로부터 시스템 공통 정보 가져오기.
        /// </summary>
        /// <param name="pSearchNode">검색할 노드 명</param>
        private void GetSystemCommon(ref string pTartget, string pSearchNode)
        {
            // Element names are compared exactly. When several elements share the name, the last
            // one read wins, because the loop keeps going after a match.
            try
            {
                if (!System.IO.Directory.Exists(SystemLibrary.SYSTEMCOMMON_FOLDER) || !System.IO.File.Exists(SystemLibrary.SYSTEMCOMMON_PATH))
                {

                    pTartget = "";

                    return;

                }

                XmlTextReader reader = new XmlTextReader(SystemLibrary.SYSTEMCOMMON_PATH);

                // The first Read must land on the SystemCommon root element. A file that starts
                // with an XML declaration fails this name check, and the result is "".
                reader.Read();
                if (reader.Name == "SystemCommon")
                {
                    // ReadStartElement consumes the root start tag. The loop then walks nodes
                    // until it reaches the root's end tag, which carries the same name.
                    reader.ReadStartElement();
                    reader.Read();

                    while (reader.Name != "SystemCommon")
                    {
                        if (reader.Name == pSearchNode)
                        {
                            // ReadString leaves the reader on the matched element's end tag, and
                            // the two Reads step forward from there.
                            pTartget = reader.ReadString();
                            reader.Read();
                            reader.Read();
                        }
                        else
                        {
                            reader.Read();
                        }
                    }

                }
                else
                {

                    pTartget = "";

                }
            }
            catch (Exception er)
            {
                throw new Exception("SystemCommon.config 파일 검색 중 오류가 발생했습니다.[GetSystemCommon@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// SystemCommon.config 파일로부터 시스템 공통 정보 가져오기.
        /// </summary>
        /// <param name="pflag">STRING_SYSTEM_COMMON, STRING_MARTCERT_COMMON 을 구분하는 FLAG</param>
        /// <param name="pNO_SAUP">인증서가 있는 EPS 가맹점 번호</param>
        private void GetSystemCommon(ref string pTartget, string pflag, string pNO_SAUP)
        {
            try
            {
                if (!System.IO.Directory.Exists(SystemLibrary.SYSTEMCOMMON_FOLDER) || !System.IO.File.Exists(SystemLibrary.SYSTEMCOMMON_PATH))
                {

                    pTartget = "";

                    return;

                }

                XmlTextReader reader = new XmlTextReader(SystemLibrary.SYSTEMCOMMON_PATH);

                reader.Read();
                if (reader.Name == "SystemCommon")
                {
                    reader.ReadStartElement();
                    reader.Read();

                    while (reader.Name != "SystemCommon")
                    {
                        // Same walk as the other overload, but the element to find is the one
                        // named pNO_SAUP.
                        if (reader.Name == pNO_SAUP)
                        {
                            pTartget = reader.ReadString();
                            reader.Read();
                            reader.Read();
                        }
                        else
                        {
                            reader.Read();
                        }
                    }

                }
                else
                {

                    pTartget = "";

                }
            }
            catch (Exception er)
            {
                throw new Exception("SystemCommon.config 파일 검색 중 오류가 발생했습니다.[GetSystemCommon@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Reads the security file as plain XML and takes the text of the Key element under a
        /// SecurityCode root. The key is "" when the folder or file is missing or the root has
        /// another name.
        /// </summary>
        private void GetSecurityKey(ref string pSecurityKey)
        {
            try
            {

                if (!System.IO.Directory.Exists(SystemLibrary.SECURITYCODE_FOLDER) || !System.IO.File.Exists(SystemLibrary.SECURITYCODE_PATH))
                {

                    pSecurityKey = "";

                    return;

                }

                XmlTextReader reader = new XmlTextReader(SystemLibrary.SECURITYCODE_PATH);

                reader.Read();
                if (reader.Name == "SecurityCode")
                {
                    reader.ReadStartElement();
                    reader.Read();

                    while (reader.Name != "SecurityCode")
                    {
                        if (reader.Name == "Key")
                        {
                            pSecurityKey = reader.ReadString();
                            reader.Read();
                            reader.Read();
                        }
                        else
                        {
                            reader.Read();
                        }
                    }

                }
                else
                {

                    pSecurityKey = "";

                }
            }
            catch (Exception er)
            {
                throw new Exception("Security 파일 검색 중 오류가 발생했습니다.[GetSecurityKey@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Reports whether both the security folder and file exist. CreateConnection uses the
        /// answer to choose the decrypted lookup over the debug file.
        /// </summary>
        private bool GetSecurityFileInfo()
        {
            try
            {
                if (!System.IO.Directory.Exists(SystemLibrary.SECURITYCODE_FOLDER) || !System.IO.File.Exists(SystemLibrary.SECURITYCODE_PATH))
                {

                    return false;

                }
                return true;
            }
            catch (Exception er)
            {
                throw new Exception("Security 파일 검색 중 오류가 발생했습니다.[GetSecurityFileInfo@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Decrypts the whole security file to a string, parses it, and takes the text of the first
        /// child of the SystemCode root whose name equals the _SystemCode field. Without a match,
        /// connectionString stays as passed in.
        /// </summary>
        private void GetSecurityConnectionString(string pSecurityKey, string systemCode, ref string connectionString)
        {
            try
            {
                if (!System.IO.Directory.Exists(SystemLibrary.SECURITYCODE_FOLDER) || !System.IO.File.Exists(SystemLibrary.SECURITYCODE_PATH))
                {

                    return;

                }

                string strSecurityFile = "";

                DecryptFile(SECRET_KEY, SystemLibrary.SECURITYCODE_PATH, ref strSecurityFile);

                XmlDocument xmlDoc = new XmlDocument();

                xmlDoc.LoadXml(strSecurityFile);

                XmlElement root = xmlDoc.DocumentElement;

                // A different root name leaves connectionString untouched, and CreateConnection
                // then reports it as missing.
                if (root.Name == "SystemCode")
                {
                    XmlNodeList list = root.ChildNodes;

                    foreach (XmlNode node in list)
                    {
                        if (node.Name == _SystemCode)
                        {
                            connectionString = node.InnerText;
                            return;
                        }
                    }
                }
            }
            catch (Exception er)
            {
                throw new Exception("Security 파일 검색 중 오류가 발생했습니다.[GetSecurityConnectionString@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Plain fallback: reads SYSTEMCODE_PATH as XML with a SystemCode root and takes the text
        /// of the element named after _SystemCode.
        /// </summary>
        private void GetDebugConnectionString(string systemCode, ref string connectionString)
        {
            try
            {
                if (!System.IO.Directory.Exists(SystemLibrary.SYSTEMCODE_FOLDER) || !System.IO.File.Exists(SystemLibrary.SYSTEMCODE_PATH))
                {

                    connectionString = "";

                    return;

                }

                XmlTextReader reader = new XmlTextReader(SystemLibrary.SYSTEMCODE_PATH);

                reader.Read();
                if (reader.Name == "SystemCode")
                {
                    reader.ReadStartElement();

                    while (reader.Read())
                    {
                        if (reader.Name == _SystemCode)
                        {
                            connectionString = reader.ReadString();
                            reader.Read();
                            reader.Read();
                        }
                        else
                        {
                            reader.Read();
                        }
                    }

                }
                else
                {
                    connectionString = "";
                }
            }
            catch (Exception er)
            {
                throw new Exception("연결 문자열 저장 파일 검색 중 오류가 발생했습니다.[GetDebugConnectionString@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion

        #region ConnectionPage Open & Close Methods

        /// <summary>
        /// Connection Page Open 
        /// </summary>
        public void ConnectionOpen()
        {
            // Creates the connection on first use, or again after ConnectionClose has set it to
            // null, and opens it when it is not open. Every query method relies on this call
            // having been made.
            try
            {
                // 페이지 생성되지 않았다면 생성
                if (this._Connection == null)
                {
                    CreateConnection();
                }

                // 연결되어 있지 않다면 연결
                if (this._Connection.State != ConnectionState.Open)
                {
                    // A connection left closed by a CloseConnection reader is reopened here
                    // without being rebuilt.
                    this._Connection.Open();
                }
            }
            catch (Exception er)
            {
                throw new Exception("Connection을 Open 중 오류가 발생하였습니다.[ConnectionOpen@Milaria.Library.DatabaseProcess]", er);
            }
        }

        /// <summary>
        /// Connection Page Close 
        /// </summary>
        public void ConnectionClose()
        {
            try
            {
                // A connection that exists but is not open is neither disposed nor cleared, so the
                // next ConnectionOpen reuses it. An open one is closed, disposed and set to null,
                // so the next open rebuilds it from the config files.
                if (this._Connection != null && this._Connection.State == ConnectionState.Open)
                {
                    this._Connection.Close();
                    this._Connection.Dispose();
                    this._Connection = null;
                }
            }
            catch (Exception er)
            {
                throw new Exception("Connection을 Close 중 오류가 발생하였습니다.[ConnectionClose@Milaria.Library.DatabaseProcess]", er);
            }
        }

        #endregion

        #region Get Out Parameter

        /// <summary>
        /// Returns the text of every Value in the section's Rows, row after row. With 2 rows of 3
        /// parameters the array has 6 entries, and row 1's second value is at index 4. Only the
        /// Insert, Update, Delete, Execute and Custom sections have a path here.
        /// </summary>
        public string[] GetOutParamValue(string strParam, ParameterTypeEnum pType)
        {
            XmlDocument xmlDocOutParam = new XmlDocument();
            xmlDocOutParam.XmlResolver = null;
            string strGetNodeValue;
            string[] strResultValue;

            int i;

            try
            {
                strGetNodeValue = "";

                xmlDocOutParam.LoadXml(strParam);

                switch (pType)
                {
                    case ParameterTypeEnum.Insert:
                        strGetNodeValue = "ParametersInfo/InsertParameters/Rows/Row/Value";
                        break;
                    case ParameterTypeEnum.Update:
                        strGetNodeValue = "ParametersInfo/UpdateParameters/Rows/Row/Value";
                        break;
                    case ParameterTypeEnum.Delete:
                        strGetNodeValue = "ParametersInfo/DeleteParameters/Rows/Row/Value";
                        break;
                    case ParameterTypeEnum.Execute:
                        strGetNodeValue = "ParametersInfo/ExecuteParameters/Rows/Row/Value";
                        break;
                    case ParameterTypeEnum.Custom:
                        strGetNodeValue = "ParametersInfo/CustomParameters/Rows/Row/Value";
                        break;
                }

                strResultValue = new string[xmlDocOutParam.SelectNodes(strGetNodeValue).Count];

                for (i = 0; i < xmlDocOutParam.SelectNodes(strGetNodeValue).Count; i++)
                {
                    strResultValue.SetValue(xmlDocOutParam.SelectNodes(strGetNodeValue).Item(i).InnerText, i);
                }

                return strResultValue;
            }
            catch (Exception er)
            {
                throw new Exception("[GetOutParamValue@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                if (xmlDocOutParam != null)
                    xmlDocOutParam = null;
            }
        }

        /// <summary>
        /// Reads only the first Row of the section and returns its child at paramIndex, the
        /// parameter's position in declared order. A paramIndex past the last Value makes Item
        /// return null, and the InnerText access then throws.
        /// </summary>
        public string GetOutParamValue(string strParam, ParameterTypeEnum pType, int paramIndex)
        {
            XmlDocument xmlDocOutParam = new XmlDocument();
            xmlDocOutParam.XmlResolver = null;
            string strGetNodeValue;

            try
            {
                strGetNodeValue = "";

                xmlDocOutParam.LoadXml(strParam);

                switch (pType)
                {
                    case ParameterTypeEnum.Insert:
                        strGetNodeValue = "ParametersInfo/InsertParameters/Rows/Row";
                        break;
                    case ParameterTypeEnum.Update:
                        strGetNodeValue = "ParametersInfo/UpdateParameters/Rows/Row";
                        break;
                    case ParameterTypeEnum.Delete:
                        strGetNodeValue = "ParametersInfo/DeleteParameters/Rows/Row";
                        break;
                    case ParameterTypeEnum.Execute:
                        strGetNodeValue = "ParametersInfo/ExecuteParameters/Rows/Row";
                        break;
                    case ParameterTypeEnum.Custom:
                        strGetNodeValue = "ParametersInfo/CustomParameters/Rows/Row";
                        break;
                }

                // SelectSingleNode returns only the first match, so values written to later rows
                // cannot be read through this overload.
                return xmlDocOutParam.SelectSingleNode(strGetNodeValue).ChildNodes.Item(paramIndex).InnerText;
            }
            catch (Exception er)
            {
                throw new Exception("[GetOutParamValue@Milaria.Library.DatabaseProcess]", er);
            }
            finally
            {
                if (xmlDocOutParam != null)
                    xmlDocOutParam = null;
            }
        }
        #endregion

        /// <summary>
        /// Hashes the ASCII bytes of str with SHA-1 and returns the 20-byte digest as Base64, which
        /// is 28 characters long. ASCII encoding turns characters outside ASCII into '?' before
        /// hashing. Null or empty input returns "" instead of a hash.
        /// </summary>
        public string GetHashValue(string str)
        {
            if ((str == null) || (str == ""))
                return "";

            System.Security.Cryptography.SHA1CryptoServiceProvider provider = new System.Security.Cryptography.SHA1CryptoServiceProvider();

            return Convert.ToBase64String(provider.ComputeHash(System.Text.Encoding.ASCII.GetBytes(str)));
        }

        /// <summary>
        /// Out-parameter state shared by SaveDataOut, ExecuteOut and ExecuteParam; it is set at the
        /// start of an out call and reset in that call's finally block. Because it lives on the
        /// instance, one instance must not run two calls at the same time.
        /// </summary>
        private bool bContainOutParam = false;
        /// <summary>
        /// Holds the caller's XML during an out call; ExecuteParam writes output values into it.
        /// </summary>
        private XmlDocument doc;
        /// <summary>
        /// Section type of the Row written last; null means no Row has been written yet in the
        /// current out call.
        /// </summary>
        private ParameterTypeEnum? outRowType = null;
        /// <summary>
        /// Index of the next Row to fill within outRowType's section.
        /// </summary>
        private int outRowIndex = 0;

        /// <summary>
        /// Decrypts a DES-encrypted file and reads the plaintext as text; both key and IV are the
        /// ASCII bytes of sKey.
        /// </summary>
        private void DecryptFile(string sKey, string sInputFilename, ref string sOutputString)
        {

            System.Security.Cryptography.DESCryptoServiceProvider des = new System.Security.Cryptography.DESCryptoServiceProvider();
            des.Key = System.Text.Encoding.ASCII.GetBytes(sKey);
            des.IV = System.Text.Encoding.ASCII.GetBytes(sKey);

            System.IO.FileStream fsInput = new System.IO.FileStream(sInputFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read);

            System.Security.Cryptography.CryptoStream cryptStreamDecr = new System.Security.Cryptography.CryptoStream(fsInput, des.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Read);
            System.IO.StreamReader srDecrypted = new System.IO.StreamReader(cryptStreamDecr);
            // StreamReader reads the decrypted bytes as UTF-8 unless they start with a byte order
            // mark for another encoding.
            sOutputString = srDecrypted.ReadToEnd();

            srDecrypted.Close();
            fsInput.Close();
        }
    }
}
