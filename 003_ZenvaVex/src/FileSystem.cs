/*
 * Lists folders and files from a single pattern string, such as a folder path ending in a
 * wildcard, which is split into a base folder and a search pattern for Directory.GetDirectories or
 * Directory.GetFiles. The count methods return the length of those arrays. gfnc_objFileList copies
 * the file array into a DataTable built by mfnc_objDataTableFileList, with the name, size and two
 * timestamps. gfnc_blnExistFolder checks a folder and, through modal message boxes, offers to
 * create it when it is missing.
 */
using System;
using System.Data;
using System.IO;
using Microsoft.VisualBasic;

namespace ZenvaVex
{
    /// <summary>
    /// ファイル系操作用クラス
    /// </summary>
    /// <remarks></remarks>
    public class FileSystem {
        /// <summary>
        /// 指定したフォルダーの個数
        /// </summary>
        /// <param name="strFolderPatern"></param>
        /// <param name="blnSubDirectory"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public int gfnc_intFolderCount(string strFolderPatern, bool blnSubDirectory = false) {
            return this.gfnc_strFolderName(strFolderPatern, blnSubDirectory).Length;
        }

        /// <summary>
        /// 指定したフォルダー名一覧を配列で返す
        /// </summary>
        /// <param name="strFolderPatern"></param>
        /// <param name="blnSubDirectory"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string[] gfnc_strFolderName(string strFolderPatern, bool blnSubDirectory = false) {
            SearchOption objSearchOption;
            string strFolderName;
            string[] aryFolderName = null;
            string strFolderSearchPatern;

            strFolderName = Path.GetDirectoryName(strFolderPatern);
            // For C:\logs\*.txt the folder is C:\logs, and removing it plus the separator leaves
            // *.txt. A pattern with no folder part gives an empty folder, which
            // Directory.GetDirectories rejects with an exception.
            strFolderSearchPatern = strFolderPatern.Replace((strFolderName + Path.DirectorySeparatorChar), "");
            objSearchOption = SearchOption.TopDirectoryOnly;
            if (blnSubDirectory) {
                objSearchOption = SearchOption.AllDirectories;
            }
            // Returned paths include the base folder. A missing folder throws
            // DirectoryNotFoundException to the caller.
            aryFolderName = Directory.GetDirectories(strFolderName, strFolderSearchPatern, objSearchOption);
            return aryFolderName;
        }

        /// <summary>
        /// 指定したファイルの個数
        /// </summary>
        /// <param name="strFilePatern"></param>
        /// <param name="blnSubDirectory"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public int gfnc_intFileCount(string strFilePatern, bool blnSubDirectory = false) {
            // Exceptions from the search reach the caller; no count is returned on failure.
            return this.gfnc_strFileName(strFilePatern, blnSubDirectory).Length;
        }


        /// <summary>
        /// 指定したファイル名一覧を配列で返す
        /// </summary>
        /// <param name="strFilePatern"></param>
        /// <param name="blnSubDirectory"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string[] gfnc_strFileName(string strFilePatern, bool blnSubDirectory = false) {
            SearchOption objSearchOption;
            string strFolderName;
            string[] aryFileName = null;
            string strFileSearchPatern;
            strFolderName = Path.GetDirectoryName(strFilePatern);
            // Uses the same split as gfnc_strFolderName, so the same example and edge cases apply.
            strFileSearchPatern = strFilePatern.Replace((strFolderName + Path.DirectorySeparatorChar), "");
            objSearchOption = SearchOption.TopDirectoryOnly;
            if (blnSubDirectory) {
                objSearchOption = SearchOption.AllDirectories;
            }
            aryFileName = Directory.GetFiles(strFolderName, strFileSearchPatern, objSearchOption);
            return aryFileName;
        }

        /// <summary>
        /// 指定したファイル一覧 objectで返す
        /// </summary>
        /// <param name="strFilePatern"></param>
        /// <param name="blnSubDirectory"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public System.Data.DataTable gfnc_objFileList(string strFilePatern, bool blnSubDirectory = false) {
            System.Data.DataTable objTable = null;
            string[] strFileList = this.gfnc_strFileName(strFilePatern, blnSubDirectory);

            // When nothing matches, the method returns null rather than an empty table, so callers
            // must check for null before reading rows.
            if ((strFileList != null && strFileList.Length > 0)) {
                objTable = mfnc_objDataTableFileList();
                int intLoopEnd = strFileList.Length - 1;
                var intLoop = 0;
                while (intLoop <= intLoopEnd) {
                    var objInfo = new FileInfo(strFileList[intLoop]);
                    DataRow NewRow = objTable.NewRow();
                    NewRow["FileName"] = strFileList[intLoop];
                    // FileInfo.Length is the size in bytes as a long, which matches the FileSize
                    // column type.
                    NewRow["FileSize"] = objInfo.Length;
                    NewRow["CreationTime"] = objInfo.CreationTime;
                    NewRow["LastWriteTime"] = objInfo.LastWriteTime;
                    objTable.Rows.Add(NewRow);
                    intLoop++;
                }
            }
            return objTable;
        }

        /// <summary>
        /// 指定したフォルダーが存在するか否か
        /// </summary>
        /// <param name="strFolder"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public bool gfnc_blnExistFolder(string strFolder) {
            const string STRNOTEXISTFOLDER = " は存在しません\r\n";
            const string STRNOTEXISTFOLDERFOOTER = "作成してよろしいですか？";
            const string STRFAILEDCREATEFOLDER = " の作成に失敗しました。";
            const string STRNOTEXISTFOOTER = " は存在しません。";
            string strMsg = "";
            var booStatus = false;

            // Any exception outside the inner creation block is swallowed, and the method returns
            // false.
            try
            {
                if ((Directory.Exists(strFolder)))
                {
                    booStatus = true;
                }
                else {
                    //フォルダーが存在しない場合は作成をうながす
                    strMsg += strFolder + STRNOTEXISTFOLDER;
                    strMsg += STRNOTEXISTFOLDERFOOTER;
                    // The result is true only when the folder exists on entry, or when the user
                    // agrees and it is then created. Answering No shows a notice and returns
                    // false.
                    if (Interaction.MsgBox(strMsg, MsgBoxStyle.YesNo | MsgBoxStyle.Question, Common.f_strProgramName) == MsgBoxResult.Yes)
                    {
                        try
                        { //作成を試みる
                            // Fully qualified because, inside this namespace, the bare name
                            // FileSystem refers to this class.
                            Microsoft.VisualBasic.FileSystem.MkDir(strFolder);
                            // Existence is checked again so that a creation call that returns
                            // without making the folder is still reported as a failure.
                            if (Directory.Exists(strFolder))
                            { //成功
                                booStatus = true;
                            }
                            else {
                                //失敗
                                strMsg = "";
                                strMsg = strMsg + strFolder + STRFAILEDCREATEFOLDER;
                                Interaction.MsgBox(strMsg, MsgBoxStyle.Critical, Common.f_strProgramName);
                            }
                        }
                        catch (Exception)
                        { //エラー
                            // Any error from MkDir produces the same failure message as a failed
                            // existence check.
                            strMsg = "";
                            strMsg = strMsg + strFolder + STRFAILEDCREATEFOLDER;
                            Interaction.MsgBox(strMsg, MsgBoxStyle.Critical, Common.f_strProgramName);
                        }
                    }
                    else {
                        strMsg = "";
                        strMsg = strMsg + strFolder + STRNOTEXISTFOOTER;
                        Interaction.MsgBox(strMsg, MsgBoxStyle.Exclamation, Common.f_strProgramName);
                    }
                }

            }
            catch (Exception)
            {
            }

            return booStatus;
        }

        /// <summary>
        /// DataTableオブジェクト生成用内部メソッド
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        private System.Data.DataTable mfnc_objDataTableFileList() {
            System.Data.DataTable objTable = new System.Data.DataTable();
            // These column names and types must match the keys written in gfnc_objFileList; a
            // mismatch makes the DataRow indexer throw.
            objTable.Columns.Add("FileName", typeof(string));
            objTable.Columns.Add("FileSize", typeof(long));
            objTable.Columns.Add("CreationTime", typeof(System.DateTime));
            objTable.Columns.Add("LastWriteTime", typeof(System.DateTime));
            return objTable;
        }

    }
}
