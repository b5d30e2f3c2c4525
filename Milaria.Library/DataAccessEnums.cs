/*
 * Declares signed operation codes, an event-args class pairing one code with a Parameters
 * collection, and a delegate whose handlers receive a SqlCommand with those args. The args class
 * only holds the two values in read-write properties, so a handler can read or replace either one.
 */
using System;
using System.Data.SqlClient;

namespace Milaria.Library
{
    // ParameterTypeEnum
    // SetParametersEventHandler

    public enum ParameterTypeEnum
    {
        Cancel  = -2,
        Stop    = -1,
        None    = 0,
        Select  = 2,
        Insert  = 4,
        Delete  = 8,
        Update  = 18,
        Execute = 34,
        Code    = 70,
        Custom  = 142
    }

    /// <summary>
    /// Both properties start at their defaults, None and null, until a caller assigns them.
    /// </summary>
    public class SetParametersEventArgs : System.EventArgs
    {
        #region 필드
        private ParameterTypeEnum _ParameterType;
        private Parameters _Parameters;
        #endregion

        #region 속성
        public ParameterTypeEnum ParameterType
        {
            get { return this._ParameterType; }
            set { _ParameterType = value; }
        }

        public Parameters Parameters
        {
            get { return this._Parameters; }
            set { _Parameters = value; }
        }
        #endregion


    } // SetParametersEventArgs

    public delegate void SetParametersEventHandler(SqlCommand command, SetParametersEventArgs e);

} // namespace Milaria.Library
