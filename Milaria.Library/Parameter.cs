/*
 * Wraps one SqlParameter, either built from a name, type and size or taken as given, and orders
 * these wrappers by parameter name. The shorter constructors derive the source column from the
 * name and chain to the four-argument one. The property exposes the wrapped instance.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using Milaria.Library;


namespace Milaria.Library
{
    /// <summary>
    /// 매개변수
    /// </summary>
    public class Parameter : System.IComparable
    {
        #region 로그 메시지 상수
        //-------------------------------
        private const string ME = "@Milaria.Library.Parameter";
        //-------------------------------
        #endregion
        #region 필드
        private SqlParameter _SqlParameter;
        #endregion

        #region 생성자, 소멸자
        public Parameter(string parameterName, SqlDbType dbType, int size)
            : this(parameterName, dbType, size, parameterName.Substring(1))
        {
        }

        public Parameter(string parameterName, SqlDbType dbType, int size, string sourceColumn)
        {
            _SqlParameter = new SqlParameter(parameterName, dbType, size, sourceColumn);
        }

        /// <summary>
        /// A string passed as the fourth argument binds to the sourceColumn overload instead, since
        /// string matches more closely than object.
        /// </summary>
        public Parameter(string parameterName, SqlDbType dbType, int size, object data)
            : this(parameterName, dbType, size, parameterName.Substring(1))
        {
            _SqlParameter.Value = data;
        }

        public Parameter(string parameterName, SqlDbType dbType, int size, ParameterDirection direction, bool isNull, byte precision, byte scale, string sourceColumn, DataRowVersion version, object data)
        {
            _SqlParameter = new SqlParameter(parameterName, dbType, size, direction, isNull, precision, scale, sourceColumn, version, data);
        }

        /// <summary>
        /// Keeps the given reference as is rather than copying it.
        /// </summary>
        public Parameter(SqlParameter sqlParameter)
        {
            _SqlParameter = sqlParameter;
        }
        #endregion

        #region 속성
        public SqlParameter SqlParameter
        {
            get { return _SqlParameter; }
            set { _SqlParameter = value; }
        }
        #endregion

        #region IComparable의 구현

        /// <summary>
        /// Orders by ParameterName using string.CompareTo, which is culture-sensitive. A
        /// non-Parameter argument throws InvalidCastException, and a null one throws
        /// NullReferenceException.
        /// </summary>
        public int CompareTo(Object obj)
        {
            Parameter parameter = (Parameter) obj;
            return _SqlParameter.ParameterName.CompareTo(parameter._SqlParameter.ParameterName);
        }

        #endregion

    }  //Parameter
}
