using System;
using System.Data;
using System.Data.SqlClient;
using System.EnterpriseServices; 
using System.Runtime.Remoting;

namespace Milaria.Business
{	
	/// <summary>
	/// Base serviced component for read operations. Every query overload is virtual and returns an
	/// empty result here, so a derived component overrides only the shapes it serves and callers
	/// still get a defined value from the rest.
	/// </summary>
	[CLSCompliant(true)]
	public class Czz_Biz_Select : ServicedComponent, iCzz_Biz_Select
	{
		private const string ME = "@Milaria.Business.Czz_Biz_Select]";
		private string _SystemCode = "MilariaConTEST";

		/// <summary>
		/// Returning true lets COM+ keep instances in an object pool and reuse them across calls.
		/// Per-call state kept in fields, such as SystemCode, can therefore carry over to the next
		/// caller unless it is reset.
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
			// GetType returns the runtime type, so the attribute is read from the derived class
			// that is actually registered, not from this base class.
			Type type = this.GetType();
			// The false argument skips inherited attributes, so only an attribute placed directly
			// on the concrete class is found.
			object[] o = type.GetCustomAttributes(false);
			
			foreach(object v in o)
			{
				RemotingComponentConfigAttribute attr = v as RemotingComponentConfigAttribute;
				// The first matching attribute wins. With none present the method returns null,
				// and callers must handle that before reading the name, address or port.
				if(attr != null)  {return attr;}
			}

			return null;
		}

		//Set, GetEx를 이용, DataSet을 보고서로 전환할수 있도록 Top Dataset을 출력,
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int CrystalReport(string CD_DBINFO, out DataSet dataSet, string parameter)
		{		
			// The out DataSet is always assigned, even when empty, so callers can read Tables
			// without a null check when the method is not overridden.
			dataSet = new DataSet();
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter, flag //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int CrystalReport(string CD_DBINFO, out DataSet dataSet, string[] parameter, string flag)
		{
			dataSet = new DataSet();
			return 0;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string FindCode(string CD_DBINFO, string parameter)
		{
			// FindCode returns null by default, not an empty string, so callers must tell "no
			// override" apart from an empty code.
			return null;
		}

		/// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter, flag //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string FindCode(string CD_DBINFO, string parameter, string flag)
		{
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter)
		{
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

		// 특정 조건, SP를 연결하는 함수 정의
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual int SelectData(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter, string spName, string flag)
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
			// The string overloads disagree on their default. Most return an empty string, but
			// SelectData(CD_DBINFO, parameter) returns null.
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
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectData(string CD_DBINFO, string tableName, string parameter, string spName, string flag)
		{
			return "";
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectData(string CD_DBINFO, string parameter)
		{
			// This is the only string SelectData overload whose default is null, not an empty
			// string.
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

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter 정보 //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectData(string CD_DBINFO, string[] parameter, string flag)
		{
			return "";
		}

		/// <summary>
		/// The field starts as a fixed default and keeps whatever value a previous caller set while
		/// the instance stays pooled.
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

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, string tableName, string[] parameter, string flag, ref int count)
		{
			// The byte-array overloads return null by default. The ref count is left unchanged, so
			// it keeps the value the caller passed in.
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, string tableName, string parameter, ref int count)
		{
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet, string tableName, string[] parameter, string flag, ref int count)
		{
			// Even here the out DataSet is assigned, while the byte result is still null.
			dataSet = new DataSet();
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter, ref int count)
		{
			dataSet = new DataSet();
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, out DataSet dataSet, string tableName, string parameter, string spName, string flag, ref int count)
		{
			dataSet = new DataSet();
			return null;
		}
		
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, string parameter, ref int count)
		{
			return null;
		}
		
		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, parameter //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataEx(string CD_DBINFO, string[] parameter, string flag, ref int count)
		{
			return null;
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual string SelectDataX(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref)
		{
			return "";
		}

		// <summary> //추가유지보수 System //<br/>
		// 입력 : CD_DBINFO, dataSet, tableName, parameter, count_ref //<br/>
		// 출력 : N/A //<br/>
		//</summary> //<br/>
		public virtual byte[] SelectDataXE(string CD_DBINFO, DataSet dataSet, string tableName, string parameter, ref int count_ref)
		{
			return null;
		}
	}
}
