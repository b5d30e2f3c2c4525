/*
 * Holds SQL parameters in ordered ArrayLists at three levels: Parameters keeps SqlParameter
 * objects, ParametersCollection keeps Parameters instances, and ParametersCollectionAssembly pairs
 * each ParametersCollection with a ParameterTypeEnum in two parallel lists. Parameters creates
 * SqlParameters from names, types and sizes, stores them, and later copies them into a command's
 * SqlParameterCollection through SetParametersTo. Its image and binary helpers only build and
 * return a parameter without storing it. The int-returning Add and Insert methods give the count
 * after the change, not the new item's index. Index lookups give null, where removals by index
 * throw.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Milaria.Library;

namespace Milaria.Library
{
    /// <summary>
    /// 매개변수 Collection
    /// </summary>
    public class Parameters : System.Collections.IEnumerable
    {
        #region 로그 메시지 상수
        //-------------------------------
        private const string ME = "@Milaria.Library.Parameters";
        //-------------------------------
        #endregion
        #region 필드
        ArrayList _Parameters;
        #endregion

        #region 생성자, 소멸자
        /// <summary>
        /// Starts with an empty list. Every entry stored is a SqlParameter reference, since
        /// Parameter wrappers are unwrapped when added.
        /// </summary>
        public Parameters()
        {
            _Parameters = new ArrayList();
        }

        /// <summary>
        /// Routes through Add(Parameter[]), which clears first. A null array throws
        /// NullReferenceException in its loop.
        /// </summary>
        public Parameters(Parameter[] Parameters)
            : this()
        {
            Add(Parameters);
        }
        #endregion

        #region public 메서드
        /// <summary>
        /// Here sourceColumn is the second argument, unlike the other overloads, where it follows
        /// size or is derived from the name.
        /// </summary>
        public int Add(string parameterName, string sourceColumn, SqlDbType dbType, int size)
        {
            return Add(MakeParameter(parameterName, dbType, size, sourceColumn));
        }

        public int Add(string parameterName, SqlDbType dbType, int size)
        {
            return Add(MakeParameter(parameterName, dbType, size, parameterName.Substring(1)));
        }

        /// <summary>
        /// Uses the same derivation, then sets Value before storing. A returned 3 means the
        /// collection now holds three parameters.
        /// </summary>
        public int Add(string parameterName, SqlDbType dbType, int size, object data)
        {
            SqlParameter parameter = MakeParameter(parameterName, dbType, size, parameterName.Substring(1));
            parameter.Value = data;
            return Add(parameter);
        }

        public int Add(string parameterName, SqlDbType dbType, int size, ParameterDirection direction, bool isNull, byte precision, byte scale, string sourceColumn, DataRowVersion version, object data)
        {
            SqlParameter sqlParameter = new SqlParameter(parameterName, dbType, size, direction, isNull, precision, scale, sourceColumn, version, data);
            return Add(sqlParameter);
        }

        /// <summary>
        /// Appends without checking for a duplicate name. The name indexer then finds only the
        /// first of two equal names.
        /// </summary>
        public int Add(SqlParameter sqlParameter)
        {
            _Parameters.Add(sqlParameter);
            return _Parameters.Count;
        }

        /// <summary>
        /// Replaces rather than appends: the current contents are cleared first, then each
        /// parameter of the given collection is copied over in order.
        /// </summary>
        public int Add(SqlParameterCollection sqlParameterCollection)
        {
            _Parameters.Clear();
            foreach (SqlParameter sp in sqlParameterCollection)
            {
                _Parameters.Add(sp);
            }
            return _Parameters.Count;
        }

        /// <summary>
        /// Also replaces the current contents, storing each wrapper's inner SqlParameter so the
        /// list holds no Parameter objects.
        /// </summary>
        public int Add(Parameter[] Parameters)
        {
            _Parameters.Clear();
            foreach (Parameter parameter in Parameters)
            {
                _Parameters.Add(parameter.SqlParameter);
            }
            return _Parameters.Count;
        }

        public int Insert(int index, string parameterName, string sourceColumn, SqlDbType dbType, int size)
        {
            return Insert(index, MakeParameter(parameterName, dbType, size, sourceColumn));
        }

        public int Insert(int index, string parameterName, SqlDbType dbType, int size)
        {
            return Insert(index, MakeParameter(parameterName, dbType, size, parameterName.Substring(1)));
        }

        public int Insert(int index, string parameterName, SqlDbType dbType, int size, object data)
        {
            SqlParameter parameter = MakeParameter(parameterName, dbType, size, parameterName.Substring(1));
            parameter.Value = data;
            return Insert(index, parameter);
        }

        public int Insert(int index, string parameterName, SqlDbType dbType, int size, ParameterDirection direction, bool isNull, byte precision, byte scale, string sourceColumn, DataRowVersion version, object data)
        {
            return Insert(index, new SqlParameter(parameterName, dbType, size, direction, isNull, precision, scale, sourceColumn, version, data));
        }

        /// <summary>
        /// Index may run from 0 to Count, so Insert(Count, p) appends. Anything outside that range
        /// throws ArgumentOutOfRangeException.
        /// </summary>
        public int Insert(int index, SqlParameter sqlParameter)
        {
            _Parameters.Insert(index, sqlParameter);
            return _Parameters.Count;
        }

        /// <summary>
        /// Picks the encoder from the text after the last dot, upper-cased, so "logo.Jpeg" selects
        /// Jpeg and "photo.png" falls into the throwing default. A path with no dot is compared
        /// whole, because LastIndexOf gives -1 and Substring(0) keeps everything.
        /// </summary>
        public SqlParameter AddImage(string name, string path)
        {
            MemoryStream stream = new MemoryStream();
            ImageFormat format;
            switch (path.Substring(path.LastIndexOf(".") + 1).ToUpper())
            {
                case "JPG":
                case "JPEG":
                    format = ImageFormat.Jpeg;
                    break;
                case "GIF":
                    format = ImageFormat.Gif;
                    break;
                case "ICO":
                case "ICON":
                    format = ImageFormat.Icon;
                    break;
                case "BMP":
                    format = ImageFormat.Bmp;
                    break;
                default:
                    throw new Exception("지원되지 않은 형태의 이미지 자료입니다![SqlImageParameter@Milaria.Library.Parameters");
            }
            // The file is decoded and re-encoded in the chosen format into the memory stream,
            // whose bytes become the parameter value.
            Image.FromFile(path).Save(stream, format);
            return AddImage(name, stream, format);
        }

        /// <summary>
        /// ToArray copies the stream's full contents regardless of its position, which sits at the
        /// end after Save.
        /// </summary>
        public SqlParameter AddImage(string name, MemoryStream stream, ImageFormat format)
        {
            Byte[] data = stream.ToArray();
            return AddImage(name, data, format);
        }

        /// <summary>
        /// Builds an Image-typed parameter whose size is the byte count and whose value is the
        /// array itself. The result is returned without being added to this collection.
        /// </summary>
        public SqlParameter AddImage(string name, Byte[] data, ImageFormat format)
        {
            if (data.Length > Int32.MaxValue)
            {
                throw new Exception("이미지 형식은 2GB를 넘을수 없읍니다![AddImage@Milaria.Library.Parameters");
            }
            SqlParameter parameter = new SqlParameter(name, SqlDbType.Image, data.Length);
            parameter.Value = data;
            return parameter;
        }

        /// <summary>
        /// Takes the bytes from FileSystemLibrary.BinaryFileRead and applies the same 8000-byte
        /// limit as the array overload. The parameter is returned, not stored.
        /// </summary>
        public SqlParameter AddBinary(string name, string path)
        {
            Byte[] data = FileSystemLibrary.BinaryFileRead(path);
            if (data.Length > 8000)
            {
                throw new Exception("Binary형식은 8000Byte를 넘을수 없읍니다![SqlBinaryParameter@Milaria.Library.Parameters");
            }
            SqlParameter parameter = new SqlParameter(name, SqlDbType.Binary, data.Length);
            parameter.Value = data;
            return parameter;
        }

        /// <summary>
        /// Accepts up to 8000 bytes, so an 8000-byte array passes and 8001 throws. The Binary size
        /// is the exact length, and the parameter is returned without being stored.
        /// </summary>
        public SqlParameter AddBinary(string name, Byte[] data)
        {
            if (data.Length > 8000)
            {
                throw new Exception("Binary형식은 8000Byte를 넘을수 없읍니다![SqlBinaryParameter@Milaria.Library.Parameters");
            }
            SqlParameter parameter = new SqlParameter(name, SqlDbType.Binary, data.Length);
            parameter.Value = data;
            return parameter;
        }
        #endregion

        #region 삭제를 위한 메서드
        public void Clear()
        {
            _Parameters.Clear();
        }

        public void Remove(int index)
        {
            _Parameters.RemoveAt(index);
        }

        /// <summary>
        /// Removes the first parameter whose name matches exactly. With no match the lookup gives
        /// null, and ArrayList.Remove(null) then takes out the first null entry if one exists,
        /// otherwise nothing.
        /// </summary>
        public void Remove(string parameterName)
        {
            _Parameters.Remove(this[parameterName]);
        }

        /// <summary>
        /// Removes only the first occurrence of the reference. An absent one leaves the list as it
        /// was.
        /// </summary>
        public void Remove(SqlParameter sqlParameter)
        {
            _Parameters.Remove(sqlParameter);
        }

        /// <summary>
        /// On an empty collection Count - 1 is -1, and RemoveAt throws ArgumentOutOfRangeException.
        /// </summary>
        public void RemoveLast()
        {
            _Parameters.RemoveAt(_Parameters.Count - 1);
        }
        #endregion

        #region 매개 변수 인소서를 명령에 할당합니다.
        /// <summary>
        /// 매개 변수 인소서를 명령에 할당합니다.
        /// </summary>
        /// <param name="commandParameters">SqlParameterCollection</param>
        /// <param name="parameters">Parameters</param>
        public void SetParametersTo(SqlParameterCollection commandParameters, Parameters parameters)
        {
            // Clears the target before anything else, so a null or empty parameters argument
            // leaves the command with no parameters. It reads the argument, not this instance's
            // own list.
            commandParameters.Clear();
            if (parameters != null && parameters.Count > 0)
            {
                try
                {
                    // A SqlParameter can belong to only one SqlParameterCollection, so adding one
                    // still held by another command throws ArgumentException. The catch rethrows
                    // with a location tag appended and the original kept as the inner exception.
                    foreach (SqlParameter sqlParameter in parameters)
                    {
                        commandParameters.Add(sqlParameter);
                    }
                }
                catch (Exception exception)
                {
                    throw new Exception(exception.Message + "[SetParametersTo@Milaria.Components.dzz_ucp_Control]", exception);
                }
            }
        }
        #endregion

        #region 속성
        public SqlParameter this[int i]
        {
            get
            {
                // Out-of-range indexes, such as 3 on a three-item list or any negative one, return
                // null instead of throwing.
                if (i < 0 || i >= _Parameters.Count)
                {
                    return null;
                }
                return (SqlParameter) _Parameters[i];
            }
        }

        public SqlParameter this[string parameterName]
        {
            get
            {
                // Linear search with ordinal, case-sensitive equality, so "@id" will not find
                // "@ID". The first match wins, and null means no match.
                foreach (SqlParameter sqlParameter in _Parameters)
                {
                    if (sqlParameter.ParameterName == parameterName)
                    {
                        return sqlParameter;
                    }
                }
                return null;
            }
        }
        #endregion

        #region IEnumerable의 구현
        /// <summary>
        /// The ArrayList enumerator throws InvalidOperationException if the list is changed during
        /// a foreach.
        /// </summary>
        public virtual IEnumerator GetEnumerator()
        {
            return _Parameters.GetEnumerator();
        }
        #endregion

        #region 내부 메서드
        /// <summary>
        /// Uses the four-argument SqlParameter constructor, leaving direction, precision, scale and
        /// value at their defaults.
        /// </summary>
        private SqlParameter MakeParameter(string parameterName, SqlDbType dbType, int size, string sourceColumn)
        {
            return new SqlParameter(parameterName, dbType, size, sourceColumn);
        }
        #endregion


        public int Count
        {
            get { return _Parameters.Count; }
        }
    } //Parameters


    /// <summary>
    /// Parameters Collection
    /// </summary>
    public class ParametersCollection : System.Collections.IEnumerable
    {
        private ArrayList _ParametersCollection;

        public ParametersCollection()
        {
            _ParametersCollection = new ArrayList();
        }

        public int Count
        {
            [System.Diagnostics.DebuggerStepThrough] get { return _ParametersCollection.Count; }
        }

        /// <summary>
        /// Stores the argument as given, including duplicates or null, and returns the new count.
        /// </summary>
        public int Add(Parameters parameters)
        {
            _ParametersCollection.Add(parameters);

            return _ParametersCollection.Count;
        }

        public int Insert(int index, Parameters parameters)
        {
            _ParametersCollection.Insert(index, parameters);

            return _ParametersCollection.Count;
        }

        public void Clear()
        {
            _ParametersCollection.Clear();
        }

        public void Remove(int index)
        {
            _ParametersCollection.RemoveAt(index);
        }

        public void RemoveLast()
        {
            // Throws ArgumentOutOfRangeException when the collection is empty, since index -1 is
            // invalid.
            _ParametersCollection.RemoveAt(_ParametersCollection.Count - 1);
        }

        #region IEnumerable의 구현

        public System.Collections.IEnumerator GetEnumerator()
        {
            return _ParametersCollection.GetEnumerator();
        }

        /// <summary>
        /// Returns null for an out-of-range index, like the Parameters indexer.
        /// </summary>
        public Parameters this[int i]
        {
            get
            {
                if (i < 0 || i >= _ParametersCollection.Count)
                {
                    return null;
                }
                else
                {
                    return (Parameters) _ParametersCollection[i];
                }
            }
        }
        #endregion

    } // ParametersCollection

    /// <summary>
    /// DataAccess조회에 쓰이는 구조체
    /// </summary>
    public class ParametersCollectionAssembly
    {
        #region 로그 메시지 상수
        //-------------------------------
		private const string ME = "@Milaria.Library.ParametersCollectionAssembly]";
        //-------------------------------
        #endregion
        #region 필드
        private ArrayList _ParameterTypeCollection;
        /// <summary>
        /// Runs parallel to _ParameterTypeCollection: the type at position i labels the
        /// ParametersCollection at position i. Every method changes both lists at the same index to
        /// keep them aligned.
        /// </summary>
        private ArrayList _ParametersCollection;
        #endregion

        #region 생성자, 소멸자
        public ParametersCollectionAssembly()
        {
            _ParameterTypeCollection = new ArrayList();
            _ParametersCollection = new ArrayList();
        }
        #endregion

        #region 속성
        public ParametersCollection this[ParameterTypeEnum parameterType]
        {
            get
            {
                // Scans positions in order and returns the first collection whose type matches.
                // After Add(Select, a) then Add(Select, b), this gives a, and a type never added
                // gives null.
                for (int i = 0; i < this.Count; i++)
                {
                    if (((ParameterTypeEnum) _ParameterTypeCollection[i]) == parameterType)
                    {
                        return (ParametersCollection) _ParametersCollection[i];
                    }
                }
                return null;
            }
        }
        #endregion

        #region 삽입 & 추가 & 삭제
        /// <summary>
        /// Files the collection under Select when no type is given.
        /// </summary>
        public int Add(ParametersCollection parametersCollection)
        {
            return this.Add(ParameterTypeEnum.Select, parametersCollection);
        }

        public int Add(ParameterTypeEnum parameterType, ParametersCollection parametersCollection)
        {
            _ParameterTypeCollection.Add(parameterType);
            _ParametersCollection.Add(parametersCollection);

            return _ParametersCollection.Count;
        }

        public int Insert(int index, ParametersCollection parametersCollection)
        {
            return this.Insert(index, ParameterTypeEnum.Select, parametersCollection);
        }

        /// <summary>
        /// Index runs from 0 to Count. The type list is changed first, so an out-of-range index
        /// throws before either list changes.
        /// </summary>
        public int Insert(int index, ParameterTypeEnum parameterType, ParametersCollection parametersCollection)
        {
            _ParameterTypeCollection.Insert(index, parameterType);
            _ParametersCollection.Insert(index, parametersCollection);

            return _ParametersCollection.Count;
        }

        public void Clear()
        {
            _ParameterTypeCollection.Clear();
            _ParametersCollection.Clear();
        }

        public void Remove(int index)
        {
            // The type list goes first here too, so a bad index throws before the lists can drift
            // apart.
            _ParameterTypeCollection.RemoveAt(index);
            _ParametersCollection.RemoveAt(index);
        }

        public void RemoveLast()
        {
            // Both indexes come from the collections list's count, which has not yet changed when
            // the type entry is removed. With Count 3, both calls remove position 2. An empty
            // assembly throws on the first call.
            _ParameterTypeCollection.RemoveAt(_ParametersCollection.Count - 1);
            _ParametersCollection.RemoveAt(_ParametersCollection.Count - 1);
        }
        #endregion

        #region 속성
        /// <summary>
        /// The indexer's loop also uses this count to bound its scan of the type list, relying on
        /// both lists having equal length.
        /// </summary>
        public int Count
        {
            [System.Diagnostics.DebuggerStepThrough] get { return _ParametersCollection.Count; }
        }
        #endregion

    } // ParametersCollectionAssemply
}
