using System.Data;
using System.Data.SqlClient;

namespace Milaria.Business
{	
	 /// <summary>
	 /// Read contract implemented by Czz_Biz_Select. It returns the same query as a string, a
	 /// DataSet or bytes. Overloads are told apart only by their parameter types, so adding one
	 /// with the same shape as an existing overload will not compile.
	 /// </summary>
	 public interface iCzz_Biz_Select
	{
		/// <summary>
		/// Pooled implementers keep this value between callers.
		/// </summary>
		string SystemCode
		{
			get;
			set;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string[] parameter, string flag);

		// 특정 조건, SP를 연결하는 함수 정의
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter, string spName, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string tableName, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string tableName, string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string tableName, string parameter, string spName, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, string tableName, string parameter, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, string tableName, string[] parameter, string flag, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, string parameter, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, string[] parameter, string flag, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet,string tableName, string parameter, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet,string tableName, string[] parameter, string flag, ref int count);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet,string tableName, string parameter, string spName, string flag, ref int count);		

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string FindCode(string CD_DBINFO, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string FindCode(string CD_DBINFO, string parameter, string flag);

		// <summary> //Set, GetEx를 이용, DataSet을 보고서로 전환할수 있도록 Top Dataset을 출력,
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int CrystalReport(string CD_DBINFO, out DataSet dataSet, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectDataJS(string CD_DBINFO, string parameter, string path);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectDataX(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		byte[] SelectDataXE(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref);
	}
}
