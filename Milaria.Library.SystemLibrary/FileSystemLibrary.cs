/*
 * Static helpers over the file system and the Windows Forms folder dialog, each a thin call into
 * System.IO, Environment or FolderBrowserDialog. BinaryFileRead reads a whole file into one byte
 * array in fixed 1024-byte chunks and closes the file when done.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Collections.Generic;

namespace Milaria.Library
{
    /// <summary>
    /// ファイルシステム操作
    /// </summary>
    public class FileSystemLibrary
    {
        #region Declare parameter list
        /// <summary>
        /// プログラム的な名前
        /// </summary>
        private const string ME = "@Milaria.Library.FileSystemProcess";
        #endregion
        #region Declare enumeration list
        #endregion
        #region Declare structure list
        #endregion

        #region Set parameter list
        /// <summary>
        /// PERREAD
        /// ファイル読み込み１回ごとの単位（byte）
        /// </summary>
        private const int PERREAD = 1024;
        #endregion
        #region Declare event list
        #endregion

        #region Constructor and Destructor
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public FileSystemLibrary()
        {
        }
        #endregion

        #region Method list
        #endregion

        #region Delegate method list
        #endregion

        #region Static method list
        /// <summary>
        /// 特殊フォルダのフォルダパスを返す
        /// </summary>
        /// <param name="specialFolder">SpecialFolderEnum特殊フォルダ</param>
        /// <returns>フォルダパス</returns>
        public static string GetSpecialFolder(SpecialFolderEnum specialFolder)
        {
            // The value is mapped by member name, not by number, so each SpecialFolderEnum name
            // must also exist in Environment.SpecialFolder, or Enum.Parse throws
            // ArgumentException.
            return Environment.GetFolderPath(
                (Environment.SpecialFolder)Enum.Parse(typeof(Environment.SpecialFolder),specialFolder.ToString()
                ));
        }

        /// <summary>
        /// フォルダの存在確認
        /// </summary>
        /// <param name="path">対象フォルダ</param>
        /// <returns>存在確認</returns>
        public static bool DirectoryExist(string path)
        {
            return Directory.Exists(path);
        }

        /// <summary>
        /// フォルダを作る
        /// </summary>
        /// <param name="path">対象フォルダ</param>
        /// <returns>作成したフォルダの情報</returns>
        public static DirectoryInfo DirectoryCreate(string path)
        {
            return Directory.CreateDirectory(path);
        }

        /// <summary>
        /// BrowserDialogを開いてフォルダを選択してもらう
        /// </summary>
        /// <param name="InitialPath">はじめに表示する初期フォルダパス</param>
        public static string FolderBrowserOpen(string InitialPath)
        {
            // The dialog is created per call and disposed in the finally block, even when a path
            // is returned.
            FolderBrowserDialog FOLDERBROWSER = new FolderBrowserDialog();
            try
            {
                FOLDERBROWSER.SelectedPath = InitialPath;
                if (FOLDERBROWSER.ShowDialog() == DialogResult.OK)
                {
                    return FOLDERBROWSER.SelectedPath;
                }
                // Cancel or any result other than OK gives null, so callers must check for null
                // before using the path.
                return null;
            }
            finally
            {
                FOLDERBROWSER.Dispose();
            }
        }

        /// <summary>
        /// バイナリファイルをすべて展開する
        /// </summary>
        /// <param name="file">ファイルパス</param>
        /// <returns>byte[] データ配列</returns>
        public static byte[] BinaryFileRead(string file)
        {
            FileStream FS = new FileStream(file, System.IO.FileMode.Open, System.IO.FileAccess.Read);
            BinaryReader BINARY = new BinaryReader(FS);
            try
            {
                long FILELENGTH = FS.Length;
                // An empty file yields null, not an empty array.
                if (FILELENGTH == 0) return null;

                // A byte array cannot hold more than int.MaxValue elements, and the
                // Convert.ToInt32 calls below rely on this limit.
                if (FILELENGTH > int.MaxValue)
                {
                    throw new Exception(int.MaxValue.ToString() + "Byte이상의 파일은 이 기능의 범위를 벗어납니다.[BinaryFileRead" + ME);
                }
                // Example: a 2500-byte file gives NUMBER 2 full chunks and AMARI 452 remaining
                // bytes.
                int NUMBER = Convert.ToInt32(FILELENGTH / PERREAD);
                int AMARI = Convert.ToInt32(FILELENGTH % PERREAD);

                long SAISHOTEMP = 0;
                byte[] BYTE = new byte[FILELENGTH];
                int I = 0;
                // The post-increment runs the loop exactly NUMBER times; for 2500 bytes, chunks
                // land at offsets 0 and 1024, so SAISHOTEMP ends at 2048.
                while (I++ < NUMBER)
                {
                    byte[] BUFFER = new byte[PERREAD];
                    BINARY.Read(BUFFER, 0, PERREAD);
                    BUFFER.CopyTo(BYTE, SAISHOTEMP);
                    SAISHOTEMP += PERREAD;
                }
                // The remainder goes after the full chunks, at offset 2048 in the example; when
                // the length is an exact multiple of 1024, AMARI is 0 and nothing is copied.
                byte[] BUFFEREND = new byte[AMARI];
                BINARY.Read(BUFFEREND, 0, AMARI);
                BUFFEREND.CopyTo(BYTE, SAISHOTEMP);

                return BYTE;
            }
            finally
            {
                // Closing the BinaryReader also closes the FileStream it wraps, so one Close
                // releases the file.
                BINARY.Close();
            }
        }
        #endregion
    }
}
