/*
 * Reads form-trace detail rows into a new DataSet, outside any COM+ transaction, so it makes no
 * commit or abort calls. SelectData opens a connection for the system code passed in and fills the
 * table named by tableName from the select stored procedure. It returns whatever integer
 * DatabaseProcess.SelectData reports, and wraps any error in a new exception with a message.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Milaria.Library;
using System.EnterpriseServices;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Milaria.Business;

namespace Milaria.Business
{
    [Transaction(TransactionOption.NotSupported), EventTrackingEnabled(true), JustInTimeActivation(true)]
    public class Czz_Biz_FormTrace_Select : Czz_Biz_Select
    {
        // 전자추적 상세내역

        private const string ucME = "@Milaria.Business.Czz_Biz_FormTrace_Select]";

        public override int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter)
        {
            // C# requires the out parameter to be assigned, and the rows are filled into this
            // instance by the call below.
            dataSet = new DataSet();
            DatabaseProcess objDBProc = new DatabaseProcess();
            objDBProc.SystemCode = CD_DBINFO;
            {
                var withBlock = objDBProc;
                try
                {
                    withBlock.ConnectionOpen();
                    try
                    {
                        int val = withBlock.SelectData(dataSet, tableName, "SCZZ_DOTNET_FORM_TRACE_SELECT", parameter);
                        return val;
                    }
                    finally
                    {
                        // Runs even when the select throws, so an opened connection is released
                        // before the outer catch wraps the error.
                        withBlock.ConnectionClose();
                        withBlock.Dispose();
                    }
                }
                catch (Exception ex)
                {
                    var selEx = ex;
                    throw new Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_FormTrace_Select]", selEx);
                }
            }

        }

        protected override void Activate()
        {
            base.Activate();
            // Each just-in-time activation resets SystemCode after the base setup, while the query
            // itself uses CD_DBINFO to choose its database.
            SystemCode = "TELTAVAN";
        }

        public Czz_Biz_FormTrace_Select() : base()
        {
        }
    }
}
