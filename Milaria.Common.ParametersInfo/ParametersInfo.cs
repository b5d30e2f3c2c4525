using System;
using System.Collections;
using System.Data;

namespace Milaria.Common
{
    /// <summary>パラメータ設定に使用する情報のコレクションクラスです。</summary>
    [Serializable()]
    public class ParametersInfo : System.Collections.IEnumerable
    {
        /// <summary>
        /// This text is appended to exception messages to identify the source class.
        /// </summary>
        private const string ME = "@Milaria.Library.ParametersInfo]";     // 例外メッセージに付与する文字列
        private ArrayList _ParamInfos;                                  // ParameterInfoのコレクション

        /// <summary>
        /// クラスのインスタンスを初期化します。
        /// </summary>
        public ParametersInfo()
        {
            _ParamInfos = new System.Collections.ArrayList();
        }

        /// <summary>
        /// パラメータを追加します。
        /// </summary>
        /// <param name="s">パラメータ情報</param>
        /// <returns>コレクション数</returns>
        /// <remarks>
        /// 'パラメータ名,SqlParameterのパラメータの型,精度,位取り,サイズ,DB型'
        /// というフォーマットでコーディングしてください。<br></br>
        /// カンマ区切りにより情報を一度に追加することが可能です。
        /// </remarks>
        public int Add(string s)
        {
            string work = s;
            // The text needs at least six comma-separated fields, or indexing splitStr throws
            // IndexOutOfRangeException. Fields past the sixth are ignored. Example:
            // "@id,Input,0,0,4,Int" gives an Input Int parameter with size 4.
            string[] splitStr = work.Split(',');

            // splitStr[0]:パラメータ名
            // splitStr[1]:SqlParameterのパラメータの型
            // splitStr[2]:精度
            // splitStr[3]:位取り
            // splitStr[4]:サイズ
            // splitStr[5]:DB型
            return this.Add(splitStr[0], splitStr[1], splitStr[2], splitStr[3], splitStr[4], splitStr[5]);
        }

        /// <summary>
        /// パラメータを追加します。
        /// </summary>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">SqlParameterのパラメータの型</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取り</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">DB型</param>
        /// <returns>コレクションに追加された位置</returns>
        public int Add(string parameterName, string direction, string precision, string scale, string size, string sqlDbType)
        {
            this._ParamInfos.Add(new ParameterInfo(parameterName, direction, precision, scale, size, sqlDbType));
            // The value returned is the Count after the add. That equals the one-based position of
            // the new entry, or its zero-based index plus one.
            return this._ParamInfos.Count;
        }

        /// <summary>
        /// パラメータを追加します。
        /// </summary>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">SqlParameterのパラメータの型</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取り</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">DB型</param>
        /// <returns>コレクションに追加された位置</returns>
        public int Add(string parameterName, System.Data.ParameterDirection direction, byte precision, byte scale, int size, System.Data.SqlDbType sqlDbType)
        {
            this._ParamInfos.Add(new ParameterInfo(parameterName, direction, precision, scale, size, sqlDbType));
            return this._ParamInfos.Count;
        }

        /// <summary>
        /// ParameterInfoの配列型でパラメータを追加します。
        /// </summary>
        /// <param name="paramInfos">Parameter情報の配列</param>
        /// <returns>ParameterInfoのコレクション数</returns>
        /// <remarks>
        /// このメソッドを呼び出すと現在のコレクションはクリアされます。
        /// </remarks>
        public int Add(ParameterInfo[] paramInfos)
        {
            // The existing entries are cleared before the loop. If paramInfos is null, foreach
            // throws after this point, and the collection is left empty.
            this._ParamInfos.Clear();
            foreach (ParameterInfo p in paramInfos)
            {
                // Entries are stored as given, with no copy, so later changes to a passed
                // ParameterInfo are visible through this collection.
                this._ParamInfos.Add(p);
            }

            return this._ParamInfos.Count;
        }

        /// <summary>
        /// 指定した位置にパラメータ情報のコレクションを挿入します。
        /// </summary>
        /// <param name="index">格納する位置</param>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">SqlParameterのパラメータの型</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取り</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">DB型</param>
        /// <returns>コレクション数</returns>
        public int Insert(int index, string parameterName, string direction, string precision, string scale, string size, string sqlDbType)
        {
            // index may range from 0 to Count. Count appends, and anything outside that range
            // throws ArgumentOutOfRangeException.
            this._ParamInfos.Insert(index, new ParameterInfo(parameterName, direction, precision, scale, size, sqlDbType));
            return this._ParamInfos.Count;
        }

        /// <summary>
        /// 指定した位置にパラメータ情報のコレクションを挿入します。
        /// </summary>
        /// <param name="index">格納する位置</param>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">SqlParameterのパラメータの型</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取り</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">DB型</param>
        /// <returns>コレクション数</returns>
        public int Insert(int index, string parameterName, System.Data.ParameterDirection direction, byte precision, byte scale, int size, System.Data.SqlDbType sqlDbType)
        {
            this._ParamInfos.Insert(index, new ParameterInfo(parameterName, direction, precision, scale, size, sqlDbType));
            return this._ParamInfos.Count;
        }

        /// <summary>
        /// パラメータのコレクションをクリアします。
        /// </summary>
        public void Clear()
        {
            this._ParamInfos.Clear();
        }

        /// <summary>
        /// コレクションからパラメータを削除します。
        /// </summary>
        /// <param name="index">位置</param>
        public void Remove(int index)
        {
            // An index outside 0 to Count-1 throws ArgumentOutOfRangeException from ArrayList.
            this._ParamInfos.RemoveAt(index);
        }

        /// <summary>
        /// コレクションからパラメータを削除します。
        /// </summary>
        /// <param name="parameterName">パラメータ名</param>
        public void Remove(string parameterName)
        {
            // The name lookup runs first, so an unknown name throws IndexOutOfRangeException
            // instead of being ignored. Only the first entry with that name is removed.
            this._ParamInfos.Remove(this[parameterName]);
        }

        /// <summary>
        /// コレクションからパラメータを削除します。
        /// </summary>
        /// <param name="parameterInfo">ParameterInfo</param>
        public void Remove(ParameterInfo parameterInfo)
        {
            // ArrayList.Remove compares with Equals, which here is reference equality. It removes
            // the first occurrence and does nothing when the object is not present.
            this._ParamInfos.Remove(parameterInfo);
        }

        /// <summary>
        /// コレクションの最終行を削除します。
        /// </summary>
        public void RemoveLast()
        {
            // On an empty collection this calls RemoveAt(-1), which throws
            // ArgumentOutOfRangeException.
            this._ParamInfos.RemoveAt(_ParamInfos.Count - 1);
        }

        /// <summary>
        /// ParameterInfoのインデックスを取得します。
        /// </summary>
        public ParameterInfo this[int i]
        {
            get
            {
                // Bounds are checked here so an out-of-range index raises IndexOutOfRangeException
                // with the position and ME in the message, instead of ArrayList's
                // ArgumentOutOfRangeException.
                if (i < 0 || i >= this._ParamInfos.Count)
                {
                    throw new IndexOutOfRangeException(i.ToString() + "th data is not found![ParameterInfo" + ME);
                }
                // Because of the "as" cast, a stored element that is not a ParameterInfo comes
                // back as null rather than throwing.
                return this._ParamInfos[i] as ParameterInfo;
            }
        }

        /// <summary>
        /// パラメータ名を指定してParameterInfoを取得します。
        /// </summary>
        public ParameterInfo this[string parameterName]
        {
            get
            {
                // The search is linear and the comparison is ordinal and case-sensitive. Duplicate
                // names are allowed, and the first match in list order wins.
                foreach (ParameterInfo p in this._ParamInfos)
                {
                    if (p.Name == parameterName)
                    {
                        return p;
                    }
                }
                // A missing name always throws and never returns null, so callers that need to
                // probe should check by enumerating.
                throw new IndexOutOfRangeException("Parameter name " + parameterName + " does not exist![ParameterInfo" + ME);
            }
        }

        /// <summary>
        /// ParameterInfoのコレクション総数を取得します。
        /// </summary>
        public int Count
        {
            get
            {
                return this._ParamInfos.Count;
            }
        }

        /// <summary>
        /// ParameterInfoの列挙子を取得します。
        /// </summary>
        /// <returns>列挙子</returns>
        public IEnumerator GetEnumerator()
        {
            // Adding or removing entries while this enumerator is in use makes the next MoveNext
            // throw InvalidOperationException.
            return this._ParamInfos.GetEnumerator();
        }
    }

    /// <summary>
    /// パラメータの設定情報に使用する各種プロパティをカプセル化したクラスです。
    /// </summary>
    [Serializable()]
    public class ParameterInfo
    {
        private string _Name;                                   // パラメータ名
        /// <summary>
        /// Input is the default direction for instances built with the parameterless constructor.
        /// </summary>
        private System.Data.ParameterDirection _Direction =    // SqlParameterのパラメータの型
            System.Data.ParameterDirection.Input;
        /// <summary>
        /// Precision and scale stay 0 unless set, and byte limits both to 0 through 255.
        /// </summary>
        private byte _Precision;                                // DBのNumeric型等の精度
        private byte _Scale;                                    // DBのNumeric型等の位取りの桁数
        /// <summary>
        /// The parameterless constructor keeps this size of 50 together with VarChar, which suits a
        /// short string parameter.
        /// </summary>
        private int _Size = 50;                                 // 文字列型である場合の長さを示すサイズ
        private System.Data.SqlDbType _SqlDbType =              // パラメータの型
            System.Data.SqlDbType.VarChar;
        /// <summary>
        /// The class is marked Serializable, so serializing an instance only succeeds if the object
        /// held here is serializable too.
        /// </summary>
        private object _Value;                                  // パラメータの値

        /// <summary>
        /// クラスのインスタンスを初期化します。
        /// </summary>
        public ParameterInfo()
        {
        }

        /// <summary>
        /// クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">パラメータのタイプ（複数DB対応）</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取りの桁数</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">パラメータの型</param>
        public ParameterInfo(string parameterName,
            string direction, string precision, string scale, string size, string sqlDbType)
            : this()
        {
            this._Name = parameterName;
            // Enum.Parse is case-sensitive here, so "input" throws ArgumentException. It also
            // accepts a numeric string such as "1", which maps to Input.
            this._Direction = (ParameterDirection)Enum.Parse(typeof(ParameterDirection), direction);
            // byte.Parse throws FormatException on empty text and OverflowException outside 0 to
            // 255. For example, "300" fails, so precision and scale never exceed 255.
            this._Precision = byte.Parse(precision);
            this._Scale = byte.Parse(scale);
            this._Size = int.Parse(size);
            this._SqlDbType = (SqlDbType)Enum.Parse(typeof(SqlDbType), sqlDbType);
        }

        /// <summary>
        /// クラスのインスタンスを初期化します。
        /// </summary>
        /// <param name="parameterName">パラメータ名</param>
        /// <param name="direction">パラメータのタイプ（複数DB対応）</param>
        /// <param name="precision">精度</param>
        /// <param name="scale">位取りの桁数</param>
        /// <param name="size">サイズ</param>
        /// <param name="sqlDbType">パラメータの型</param>
        public ParameterInfo(string parameterName,
            System.Data.ParameterDirection direction, byte precision, byte scale, int size, System.Data.SqlDbType sqlDbType)
            : this()
        {
            this._Name = parameterName;
            this._Direction = direction;
            this._Precision = precision;
            this._Scale = scale;
            this._Size = size;
            this._SqlDbType = sqlDbType;
        }

        /// <summary>
        /// パラメータ名を取得または設定します。
        /// </summary>
        public string Name
        {
            get
            {
                return this._Name;
            }
            set
            {
                this._Name = value;
            }
        }

        /// <summary>
        /// SqlParameterのパラメータの型を取得または設定します。
        /// </summary>
        /// <remarks>
        /// 入力パラメータ    :ParameterDirection.Input<br></br>
        /// 出力パラメータ    :ParameterDirection.Output<br></br>
        /// 戻り値パラメータ  :ParameterDirection.ReturnValue<br></br>
        /// 入出力パラメータ  :ParameterDirection.InputOutput<br></br>
        /// </remarks>
        public System.Data.ParameterDirection Direction
        {
            get
            {
                return this._Direction;
            }
            set
            {
                this._Direction = value;
            }
        }

        /// <summary>
        /// DBの精度を取得または設定します。
        /// </summary>
        public byte Precision
        {
            get
            {
                return this._Precision;
            }
            set
            {
                this._Precision = value;
            }
        }

        /// <summary>
        /// DBの位取りの桁数を取得または設定します。
        /// </summary>
        public byte Scale
        {
            get
            {
                return this._Scale;
            }
            set
            {
                this._Scale = value;
            }
        }

        /// <summary>
        /// パラメータのサイズを取得または設定します。
        /// </summary>
        public int Size
        {
            get
            {
                return this._Size;
            }
            set
            {
                this._Size = value;
            }
        }

        /// <summary>
        /// パラメータの型を取得または設定します。
        /// </summary>
        /// <remarks>
        /// char型                       :SqlDbType.Char,<br></br>
        /// varchar型                    :SqlDbType.VarChar<br></br>
        /// datetime型                   :SqlDbType.DateTime<br></br>
        /// numeric型                    :SqlDbType.Decimal,<br></br>
        /// float型                      :SqlDbType.Float<br></br>
        /// bigint型                     :SqlDbType.BigInt<br></br>
        /// int型                        :SqlDbType.Int<br></br>
        /// bit型                        :SqlDbType.Bit<br></br>
        /// uniqueidentifier型           :SqlDbType.UniqueIdentifier<br></br>
        /// money型                      :SqlDbType.Money<br></br>
        /// binary型                     :SqlDbType.Binary<br></br>
        /// smalldatetime型              :SqlDbType.SmallDateTime<br></br>
        /// nchar型                      :SqlDbType.NChar<br></br>
        /// image型                      :SqlDbType.Image<br></br>
        /// ntext型                      :SqlDbType.NText,<br></br>
        /// nvarchar型                   :SqlDbType.NVarChar<br></br>
        /// ROWVERSION型                 :SqlDbType.Timestamp<br></br>
        /// tinyint型                    :SqlDbType.TinyInt<br></br>
        /// text型                       :SqlDbType.Text,<br></br>
        /// real型                       :SqlDbType.Real,<br></br>
        /// varbinary                    :SqlDbType.VarBinary<br></br>
        /// variant型                    :SqlDbType.Variant<br></br>
        /// smallint型                   :SqlDbType.SmallInt<br></br>
        /// smallmoney型                 :SqlDbType.SmallMoney<br></br>
        /// </remarks>
        public System.Data.SqlDbType SqlDbType
        {
            get
            {
                return this._SqlDbType;
            }
            set
            {
                this._SqlDbType = value;
            }
        }

        /// <summary>
        /// パラメータの値を取得または設定します。
        /// </summary>
        [System.ComponentModel.Category("ParameterInfo")]
        [System.ComponentModel.Browsable(false)]
        public object Value
        {
            get
            {
                return _Value;
            }
            set
            {
                _Value = value;
            }
        }
    }

    /// <summary>
    /// パラメータ処理の種類を表す列挙型です。
    /// </summary>
    public enum ParameterTypeEnum
    {
        Cancel = -2,
        Stop = -1,
        None = 0,
        Select = 1 +1,
        Insert = 3 +1,
        Delete = 7 +1,
        Update = 17 +1,
        Execute = 33 +1,
        Code = 69 +1,
        Custom = 141 +1,
        /// <summary>
        /// Older names the callers still use: the designer's Data list is the Custom section, and the row state of
        /// a select call is Select under every name its SetParameter handlers test.
        /// </summary>
        Data = Custom,
        ParameterSelect = Select,
        SelectTYPE = Select,
        Selecting = Select,
        InEqualize = Select,
    }
}
