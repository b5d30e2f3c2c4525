/*
 * Lists the special folders the library accepts and builds fixed configuration paths under the
 * Program Files folder. The paths are static readonly fields computed once, when the SystemLibrary
 * type is first used.
 */
using System;
using System.Xml.Serialization;

namespace Milaria.Library
{
    /// <summary>
    /// スペシャルフォルダ一覧
    /// </summary> 
    public enum SpecialFolderEnum
    {
        /// <summary>
        /// Names must match Environment.SpecialFolder members, because
        /// FileSystemLibrary.GetSpecialFolder converts them by name; the order here does not
        /// matter.
        /// </summary>
        ApplicationData, CommonApplicationData, CommonProgramFiles, Cookies, Desktop, DesktopDirectory, Favorites, History
        , InternetCache, LocalApplicationData, MyComputer, MyMusic, MyPictures, Personal, ProgramFiles, Programs, Recent, SendTo
        , StartMenu, Startup, System, Templates
    }

    /// <summary>
    /// システムとしての統一ルール
    /// </summary>
    public class SystemLibrary
    {
        /// <summary>
        /// Used by the static field initializers below, so the Program Files path is read once, at
        /// type initialization.
        /// </summary>
        public static string GetProgramsFolder()
        {
            return Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles);
        }

        public SystemLibrary()
        {
        }

        /// <summary>
        /// [システムコード]
        /// ／フォルダ
        /// </summary>
        public static readonly string SYSTEMCODE_FOLDER
            = GetProgramsFolder() + @"\MILARIA\CZZ";
        /// <summary>
        /// [システムコード]
        /// ／ファイル名(通常)
        /// </summary>
        public static readonly string SYSTEMCODE_FILE
            = "czz_SystemCode.Config";
        /// <summary>
        /// [システムコード]
        /// ／パス(通常)
        /// </summary>
        public static readonly string SYSTEMCODE_PATH 
            = SYSTEMCODE_FOLDER + @"\" + SYSTEMCODE_FILE;

        /// <summary>
        /// [セキュリティコード]
        /// ／フォルダ
        /// </summary>
        public static readonly string SECURITYCODE_FOLDER
            = GetProgramsFolder() + @"\MILARIA\CZZ";
        /// <summary>
        /// [セキュリティコード]
        /// ／ファイル名(通常)
        /// </summary>
        public static readonly string SECURITYCODE_FILE
            = "czz_SecurityCode.Config";
        /// <summary>
        /// [セキュリティコード]
        /// ／パス(通常)
        /// </summary>
        public static readonly string SECURITYCODE_PATH
            = SECURITYCODE_FOLDER + @"\" + SECURITYCODE_FILE;

        /// <summary>
        /// [システム コモン]
        /// ／フォルダ
        /// </summary>
        public static readonly string SYSTEMCOMMON_FOLDER
            = GetProgramsFolder() + @"\MILARIA\CZZ";
        /// <summary>
        /// [システム コモン]
        /// ／ファイル名(通常)
        /// </summary>
        public static readonly string SYSTEMCOMMON_FILE
            = "czz_SystemCommon.Config";
        /// <summary>
        /// [システム コモン]
        /// ／パス(通常)
        /// </summary>
        public static readonly string SYSTEMCOMMON_PATH
            = SYSTEMCOMMON_FOLDER + @"\" + SYSTEMCOMMON_FILE;
    }
} 
