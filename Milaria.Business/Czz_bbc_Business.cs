using System.Data;
using System.Data.SqlClient;
using System.EnterpriseServices; 

namespace Milaria.Business
{	
	/// <summary>
	/// Czz_bbc_Business에 대한 요약 설명입니다.
	/// </summary>
	public class Czz_bbc_Business : ServicedComponent, iCzz_bbc_Business
	{
		private const string ME = "@Milaria.Business.Czz_bbc_Business";

		/// <summary>
		/// Protected, with no initial value, so SystemCode is null until it is set, unlike the
		/// fixed default in the other bases. Derived classes may write it directly.
		/// </summary>
		protected string _SystemCode;

		/// <summary>
		/// Pooled, so a SystemCode value set by one caller remains on a reused instance.
		/// </summary>
		protected override bool CanBePooled()
		{
			return true;
		}
	
		/// <summary> //Set, GetEx를 이용, DataSet을 보고서로 전환할수 있도록 Top Dataset을 출력,
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int CrystalReport(string CD_DBINFO, out DataSet dataSet, string parameter)
		{		
			// The out set is always created, even when empty.
			dataSet = new DataSet();
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveData(string CD_DBINFO, string[] parameter, string flag)
		{
			return 0;
		}

		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveData(string CD_DBINFO, string parameter)
		{
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveDataOut(string CD_DBINFO, out string[] parameter, string flag)
		{
			// The array out parameter is null by default, and the single-string SaveDataOut gives
			// an empty string.
			parameter = null;
			return 0;
		}
		
		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveDataOut(string CD_DBINFO, out string parameter)
		{
			parameter = "";
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string FindCode(string CD_DBINFO, string parameter, string flag)
		{
			// FindCode defaults to null.
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string FindCode(string CD_DBINFO, string parameter)
		{
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int Execute(string CD_DBINFO, string[] parameter, string flag)
		{
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int Execute(string CD_DBINFO, string parameter)
		{
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int ExecuteOut(string CD_DBINFO, out string[] parameter, string flag)
		{
			parameter = null;
			return 0;
		}

		
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int ExecuteOut(string CD_DBINFO, out string parameter)
		{
			// The single-string ExecuteOut gives null, not an empty string.
			parameter = null;
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter)
		{
			// The DataSet overloads always assign a new empty set.
			dataSet = new DataSet();
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string[] parameter, string flag)
		{
			dataSet = new DataSet();
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectData(string CD_DBINFO, string tableName, string[] parameter, string flag)
		{
			return "";
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectData(string CD_DBINFO, string tableName, string parameter)
		{
			return "";
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectDataX(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref)
		{
			// Returns an empty string and leaves both the supplied DataSet and count_ref
			// unchanged.
			return "";
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataXE(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref)
		{
			// Returns null and leaves count_ref unchanged.
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectDataJS(string CD_DBINFO, string parameter, string path)
		{
			return "";
		}

		/// <summary>
		/// The value is shared by every caller of a pooled instance.
		/// </summary>
		public string SystemCode
		{
			get
			{
				return _SystemCode;			
			}
			set
			{
				_SystemCode = value;
			}
		}		
	}
}
