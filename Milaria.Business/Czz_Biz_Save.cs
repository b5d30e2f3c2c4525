using System;
using System.Data;
using System.EnterpriseServices; 
using System.Data.SqlClient;
using System.Runtime.Remoting;


namespace Milaria.Business
{	
	/// <summary>
	/// Base serviced component for writes, procedure execution and bulk copy. The defaults return 0
	/// and set no out values beyond null or empty.
	/// </summary>
	[CLSCompliant(true)]
	public class Czz_Biz_Save : ServicedComponent, iCzz_Biz_Save
	{
		private const string ME = "@Milaria.Business.Czz_Biz_Save]";
		private string _SystemCode = "MilariaConTEST";

		/// <summary>
		/// Pooled like the select component, so SystemCode set by one caller remains for the next
		/// caller of a reused instance.
		/// </summary>
		protected override bool CanBePooled()
		{
			return true;
		}

		// <summary> //Remoting Turnning Process and Remoting 설정 정보 System 내장 Return //<br/>
		// 입력 : N/A  //<br/>
		// 출력 :ApplicationName, ObjectUri, TypeString, Mode, componentName, port 정보 Return //<br/>
		//</summary> //<br/>
		public RemotingComponentConfigAttribute GetRemotingConfiguration()
		{
			// GetType reads the attribute from the concrete registered subclass, and only
			// non-inherited attributes are considered.
			Type type = this.GetType();
			object[] o = type.GetCustomAttributes(false);
			
			foreach(object v in o)
			{
				RemotingComponentConfigAttribute attr = v as RemotingComponentConfigAttribute;
				// Returns null when no attribute is present, so callers must check before using
				// the result.
				if(attr != null)  {return attr;}
			}

			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveData(string CD_DBINFO, string[] parameter, string flag)
		{
			// A result of 0 from the base gives no way to tell "nothing saved" from "not
			// overridden".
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
			// The array out parameter defaults to null, while the single-string form below
			// defaults to an empty string.
			parameter = null;
			return 0;
		}
			
		// <summary> //추가유지보수 System //<br/>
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
		public virtual int Execute(string CD_DBINFO, string[] parameter, string flag)
		{
			return 0;
		}

		// <summary> //트랜잭션 처리용 함수 System //<br/>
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
			// ExecuteOut(string, out string) defaults to null, unlike SaveDataOut, which gives an
			// empty string.
			parameter = null;
			return 0;
		}

		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveData(string CD_DBINFO, string parameter, string InsertSpName, string DeleteSpName, string UpdateSpName)
		{
			return 0;
		}

		// <summary> //추가 유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int Execute(string CD_DBINFO, string parameter, string spName, string flag)
		{
			return 0;
		}


		// <summary> //DML DataSet 저장 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SaveDataOut(string CD_DBINFO, out string parameter, string InsertSpName, string DeleteSpName, string UpdateSpName)
		{
			parameter = "";
			return 0;
		}
		
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, DML 저장용 DataSet 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int ExecuteOut(string CD_DBINFO, out string parameter, string spName)
		{
			// The three-argument ExecuteOut gives an empty string, not the null of the
			// two-argument form.
			parameter = "";
			return 0;
		}

		// <summary> //BulkData 전송 함수 //<br/>
		// 입력 : CD_DBINFO, tableName, table //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SqlBulkCopy(string CD_DBINFO, string tableName, DataTable table)
		{
			return 0;
		}
		//small data를 센터에 multiple 로 insert 시키기 위함 
		public virtual int SqlBulkCopyEx(string CD_DBINFO, string tableName, byte[] bytes)
		{
			return 0;
		}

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
