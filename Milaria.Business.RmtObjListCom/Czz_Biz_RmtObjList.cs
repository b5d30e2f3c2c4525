/*
 * Fills one DataSet with two tables from the database named by the caller: "CONFIG" from
 * SCZZ_COMCONFIG_SELECT, then "LIST" from SCZZ_COMLIST_SELECT, both given the same parameter
 * string and run over one connection. Once the connection opens, it is closed and disposed whether
 * or not the queries succeed. Any failure is rethrown inside a new exception tagged with the class
 * marker. The class is a JIT-activated COM+ component with no transaction support, and Activate
 * sets SystemCode each time it is activated.
 */
using System;
using System.EnterpriseServices;

using Milaria.Library;
using System.Data;
using System.Diagnostics;
using Microsoft.VisualBasic.CompilerServices;

namespace Milaria.Business
{
    /// <summary>
    /// [00/00] 코드만관리 DB 검색 클래스
    /// </summary>
    [JustInTimeActivation(true)]
    [Transaction(TransactionOption.NotSupported)]
    [EventTrackingEnabled(true)]
    public class Czz_Biz_RmtObjList : Czz_Biz_Select
    {
        /// <summary>
        /// Appended to error messages so the closing bracket pairs with "[SelectData".
        /// </summary>
        private const string ucME = "@Milaria.Business.Czz_Biz_RmtObjList]";

        /// <summary>
        /// [00/00] 코드만 관리 DB 검색 Class
        /// </summary>
        /// <remarks></remarks>
        [DebuggerNonUserCode]
        public Czz_Biz_RmtObjList() : base()
        {
        }

        /// <summary>
        /// [00/00] 공통 설정 및 리스트 조회
        /// </summary>
        /// <returns> 성공 : 0 , 실패 : 1 이상 </returns>
        /// <remarks></remarks>
        public override int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter)
        {
            // Assigned first so the out parameter is set on every path, and both queries add their
            // tables to this one instance.
            dataSet = new DataSet();
            // Never changed afterwards, so success returns 0 and failures surface as exceptions.
            int returnValue = default;

            DatabaseProcess process = new DatabaseProcess();
            // The caller's CD_DBINFO, not the SystemCode set in Activate, picks the database for
            // this call.
            process.SystemCode = CD_DBINFO;

            try
            {
                process.ConnectionOpen();
                try
                {
                    // 공통 설정 조회
                    process.SelectData(dataSet, "CONFIG", "SCZZ_COMCONFIG_SELECT", parameter);

                    // 공통 리스트 조회
                    process.SelectData(dataSet, "LIST", "SCZZ_COMLIST_SELECT", parameter);
                }
                finally
                {
                    // Reached only after ConnectionOpen succeeds, because opening happens outside
                    // this inner try.
                    process.ConnectionClose();
                    process.Dispose();
                }
            }
            catch (Exception ex)
            {
                // Records the exception in the Visual Basic runtime's Err state before wrapping
                // it.
                ProjectData.SetProjectError(ex);
                Exception sqlEx = ex;
                throw new Exception("자료 조회간 오류가 발생했습니다![SelectData" + ucME, sqlEx);
            }
            return returnValue;
        }

        /// <summary>
        /// 모듈을 구동
        /// </summary>
        /// <remarks></remarks>
        protected override void Activate()
        {
            base.Activate();
            // Set on each JIT activation, after the base class's own activation work.
            SystemCode = "CUBECON";
        }
    }
}
