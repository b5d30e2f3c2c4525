/*
 * Saves one form-trace record through a COM+ component that always runs inside a transaction.
 * SaveData opens a DatabaseProcess connection for the system code passed in and runs the insert
 * stored procedure with the raw parameter string. On success it votes to commit and returns the
 * procedure's result as an int. On failure it votes to abort and rethrows the error wrapped with a
 * message.
 */
using System;
using System.Data.SqlClient;
using Milaria.Library;
using System.EnterpriseServices;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Milaria.Business;

namespace Milaria.Business
{
    [Transaction(TransactionOption.Required), EventTrackingEnabled(true), JustInTimeActivation(true)]
    public class Czz_Biz_FormTrace_Save : Czz_Biz_Save
    {
        //전자추적 상세내역 추가

        private const string ucME = "@Milaria.Business.Czz_Biz_FormTrace_Save]";

        /// <summary>
        /// With just-in-time activation this runs on each activation, so SystemCode is set again
        /// after the base setup; SaveData itself picks the database from CD_DBINFO, not from this
        /// property.
        /// </summary>
        protected override void Activate()
        {
            base.Activate();
            SystemCode = "TELTAVAN";
        }
        public Czz_Biz_FormTrace_Save() : base()
        {
        }

        public override int SaveData(string CD_DBINFO, string parameter)
        {
            DatabaseProcess objDBProc = new DatabaseProcess();
            objDBProc.SystemCode = CD_DBINFO;
            {
                var withBlock = objDBProc;
                try
                {
                    withBlock.ConnectionOpen();
                    try
                    {
                        object obj = null;

                        // Transaction 대상

                        obj = withBlock.SaveData("SCZZ_DOTNET_FORM_TRACE_INSERT", null, null, parameter);

                        // The commit vote is cast only after the insert returns; if the integer
                        // conversion below throws, the catch still calls SetAbort, which overrides
                        // this vote.
                        ContextUtil.SetComplete();
                        return Conversions.ToInteger(obj);
                    }
                    finally
                    {
                        // Once the connection is open it is closed and disposed on both success
                        // and failure, before the outer catch runs.
                        withBlock.ConnectionClose();
                        withBlock.Dispose();
                    }
                }
                catch (Exception ex)
                {
                    var saveEx = ex;
                    // Aborting dooms the COM+ transaction so the insert is not committed; the
                    // original exception is kept as the inner exception.
                    ContextUtil.SetAbort();
                    throw new Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_FormTrace_Save]", saveEx);
                }
            }
        }
    }
}
