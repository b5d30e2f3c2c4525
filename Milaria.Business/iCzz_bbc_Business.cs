using System.Data;
using System.Data.SqlClient;

namespace Milaria.Business
{
	/// <summary>
	/// iCzz_bbc_Business에 대한 요약 설명입니다.
	/// </summary>
	public interface iCzz_bbc_Business
	{
		// Set 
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

		// Get
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string tableName, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		string SelectData(string CD_DBINFO, string tableName, string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DS 저장용 파라메타 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveData(string CD_DBINFO, string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveData(string CD_DBINFO, string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveDataOut(string CD_DBINFO, out string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int SaveDataOut(string CD_DBINFO, out string[] parameter, string flag);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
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
		int ExecuteOut(string CD_DBINFO, out string parameter);

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		int ExecuteOut(string CD_DBINFO, out string[] parameter, string flag);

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

		/// <summary>
		/// The implementing class leaves this null until it is assigned.
		/// </summary>
		string SystemCode
		{
			get;
			set;
		}
	}
}
