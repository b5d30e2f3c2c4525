using System.Data;
using System.Data.SqlClient;

namespace Milaria.Business
{	
	/// <summary>
	/// Write contract implemented by Czz_Biz_Save. Remote clients bind to these signatures, so any
	/// change to an overload breaks existing callers.
	/// </summary>
	public interface iCzz_Biz_Save
	{
		/// <summary>
		/// SystemCode is state on a pooled server object, so a client cannot assume it is fresh on
		/// each call.
		/// </summary>
		string SystemCode
		{
			get;
			set;
		}

		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveData(string CD_DBINFO, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveData(string CD_DBINFO, string[] parameter, string flag);

		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveData(string CD_DBINFO, string parameter, string InsertSpName, string DeleteSpName, string UpdateSpName);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveDataOut(string CD_DBINFO, out string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveDataOut(string CD_DBINFO, out string[] parameter, string flag);

		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveDataOut(string CD_DBINFO, out string parameter, string InsertSpName, string DeleteSpName, string UpdateSpName);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int Execute(string CD_DBINFO, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int Execute(string CD_DBINFO, string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int Execute(string CD_DBINFO, string parameter, string spName, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int ExecuteOut(string CD_DBINFO, out string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int ExecuteOut(string CD_DBINFO, out string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int ExecuteOut(string CD_DBINFO, out string parameter, string spName);

		// <summary> //BulkData 전송 함수 //<br/>
		// 입력 : CD_DBINFO, tableName, table //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SqlBulkCopy(string CD_DBINFO, string tableName, DataTable table);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, tableName, table //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SqlBulkCopyEx(string CD_DBINFO, string tableName, byte[] bytes);
	}
}
