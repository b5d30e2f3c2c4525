using System;
using System.Runtime.Remoting;

namespace Milaria.Business
{	
	/// <summary>
	/// RemotingComponentConfigAttribute에 대한 요약 설명입니다.
	/// </summary>  
	public class RemotingComponentConfigAttribute : Attribute
	{
        private string _ApplicationName;
        private Component _ComponentDefine; 
        private Channel _ChannelDefine;
  
		public string ApplicationName
		{
			get {return _ApplicationName;}
		}

		public Component ComponentDefine
		{
			get {return _ComponentDefine;}
		}

		public Channel ChannelDefine
		{
			get {return _ChannelDefine;}
		}

		// 어셈블리 이름을 알아야 여러 프로세스를 구별한다.
		public RemotingComponentConfigAttribute(Type type, int port)
		{
			_ApplicationName = GetAssemblyName(type);
			// This form always registers SingleCall, meaning a new server object is created for
			// each remote call.
			_ComponentDefine = new Component(_ApplicationName, GetTypeString(type), WellKnownObjectMode.SingleCall);
			// The channel name is the class name with its namespace removed, for example
			// "Milaria.Business.Czz_Biz_Save" gives "Czz_Biz_Save". The port skips the Port setter
			// check.
			_ChannelDefine   = new Channel(GetComponentName(type), port);
		}		

		// 어셈블리 이름을 알아야 여러 프로세스를 구별한다.
		public RemotingComponentConfigAttribute(Type type, string objectUri, int port)
		{
			_ApplicationName = GetAssemblyName(type);
			// This form takes an explicit object URI, so several components from one assembly can
			// have distinct endpoints.
			_ComponentDefine = new Component(objectUri, GetTypeString(type), WellKnownObjectMode.SingleCall);
			_ChannelDefine   = new Channel(GetComponentName(type), port);
		}	
	
		/// <summary>
		/// Chains to the explicit constructor, so every field comes from the caller and no value is
		/// derived from a Type.
		/// </summary>
		public RemotingComponentConfigAttribute(string applicationName, string objectUri, string typeString, WellKnownObjectMode mode, string componentName, int port) : this(
			applicationName, new Component(objectUri, typeString, mode), new Channel(componentName, port)) {}

		public RemotingComponentConfigAttribute(string applicationName, Component component, Channel channel)
		{
			_ApplicationName = applicationName;
			_ComponentDefine = component;
			_ChannelDefine   = channel;
		}

		private string GetTypeString(Type type)
		{
			// Builds "Namespace.Type, AssemblyName", the form the remoting configuration needs to
			// load the type.
			return type.ToString()+", "+GetAssemblyName(type);
		}

		public string GetAssemblyName(Type type)
		{
			string fullName     = type.Assembly.FullName;
			// Keeps the text before the first comma of the full name, for example "Milaria.Business,
			// Version=…" gives "Milaria.Business". A full name with no comma would make IndexOf
			// return -1 and Substring throw.
			return fullName.Substring(0, fullName.IndexOf(","));
		}

		public string GetAssemblyInfo(Type type)
		{
			return type.Assembly.FullName;
		}

		public string GetComponentName(Type type)
		{
			string fullName     = type.ToString();
			// With no dot, LastIndexOf returns -1 and the +1 makes the whole name come back.
			// Nested types keep their "+" separator.
			return fullName.Substring(fullName.LastIndexOf(".")+1);
		}

		///<summary>
		/// Channel를 정의한다.
		///</summary>
		public class Channel : IComparable
		{			
			private const string ME = "@Channel]";
			private string                       _Name;
			private RemotingComponentConfigAttribute.ChannelProtocolEnum _ChannelProtocol;
			private int                          _Port;
			private bool                         _RejectRemoteRequest;
			private int                          _Priority;

			/// <summary>
			/// 초기화
			/// </summary>
			/// <param name="name">채널명</param>
			/// <remarks>
			/// ChannelProtocol = Tcp, Priority = 1, RejectRemoteRequest = false
			/// </remarks>
			public Channel(string name, int port) : this(name, ChannelProtocolEnum.Tcp, port, 1, false, false) {}

			/// <summary>
			/// 초기화
			/// </summary>
			/// <param name="name">채널명</param>
			/// <param name="channelProtocol">프로토콜(Enum)</param>
			/// <remarks>
			/// Priority = 1, RejectRemoteRequest = false
			/// </remarks>
			public Channel(string name, ChannelProtocolEnum channelProtocol, int port) : this(name, channelProtocol, port, 1, false, false) {}

			/// <summary>
			/// 초기화
			/// </summary>
			/// <param name="name">채널명</param>
			/// <param name="channelProtocol">프로토콜(Enum)</param>
			/// <param name="priority">채널우선순위</param>
			public Channel(string name, ChannelProtocolEnum channelProtocol, int port, int priority, bool rejectRemoteRequest, bool WL)
			{
				// The WL argument is accepted but never stored. The port is assigned directly
				// here, so the range check in the Port setter does not apply to constructed
				// values.
				_Name                = name;
				_ChannelProtocol     = channelProtocol;
				_Port                = port;
				_Priority            = priority;
				_RejectRemoteRequest = rejectRemoteRequest;
			}

            /// <summary>
            /// 이름
            /// </summary>
			public string Name 
			{
				get {return _Name;}
				set {_Name=value;}
			}

            /// <summary>
            /// 프로토콜
            /// </summary>
			public ChannelProtocolEnum ChannelProtocol 
			{
				get {return _ChannelProtocol;}
				set {_ChannelProtocol=value;}
			}

            /// <summary>
            /// 포트
            /// </summary>
			public int Port 
			{
				get {return _Port;}
				set 
				{
					// The range check runs only through the setter, which accepts 49152 to 65535,
					// the dynamic and private port range.
					if((value < 49152) || (value > 65535)) {throw new Exception("포트 번호는 49152이상이거나 65535이하이어야만 합니다![Port@Channel]");}
					_Port=value;
				}
			}

			public int CompareTo(object obj)
			{
				// The hard cast throws on an object of another type, and a null argument fails
				// when it is dereferenced. Ordering is by name only, so port and protocol are
				// ignored.
				Channel compare = (Channel)obj;
				if(_Name.CompareTo(compare.Name) > 0) {return 1;}
				else if(_Name.CompareTo(compare.Name) < 0) {return -1;}
				return 0;
			}
		}

		/// <summary>
		/// Remoting Component를 정의한다.
		/// </summary>
		public class Component : IComparable
		{
			private const string                         ME = "@Component]";
			private string                               _ObjectUri;
			private WellKnownObjectMode                  _Mode;
			private string                               _TypeString;

			/// <summary>
			/// Remoting Component를 정의한다.
			/// </summary>
			/// <param name="objectUri">원격객체명(컴포넌트명)</param>
			/// <param name="mode">원격명령모드(명령이 실행될때만 인스턴스를 생성할것인지 아니면 접속된 클라이언트에 대해 인스턴스를 유지할 것인지)</param>
			public Component(string objectUri, string typeString, WellKnownObjectMode mode)
			{
				_ObjectUri = objectUri;
				_Mode      = mode;
				_TypeString = typeString;
			}

			public string ObjectUri 
			{
				get {return _ObjectUri;}
				set {_ObjectUri=value;}
			}

			public WellKnownObjectMode Mode 
			{
				get {return _Mode;}
				set {_Mode=value;}
			}

            /// <summary>
            /// Component Type String Information
            /// </summary>
			public string TypeString 
			{
				get {return _TypeString;}
				set {_TypeString=value;}
			}

			public int CompareTo(object obj)
			{
				Component compare = (Component)obj;
				// Components are ordered and treated as equal by URI alone, so two entries with
				// the same URI but different types compare equal.
				if(ObjectUri.CompareTo(compare.ObjectUri) > 0) {return 1;}
				else if(ObjectUri.CompareTo(compare.ObjectUri) < 0) {return -1;}
				return 0;
			}
		}

		public enum ChannelProtocolEnum
		{
			Tcp=0,
			Http=1
		}
	}
}
