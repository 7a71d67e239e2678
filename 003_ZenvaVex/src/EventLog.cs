/*
 * Scans every event log on a host for Error and Warning entries written within a recent window and
 * returns them as a text report, skipping entries whose source is in an exclusion list. The
 * window, in minutes, is set once by a constructor in m_intInterval. gfnc_strGetEventLog walks
 * each log from its last entry backwards, stops at the first entry older than the cutoff, and asks
 * mfnc_blnCheckBlackList about each source. gsub_GetEventLogSample runs a scan with a fixed list
 * and shows the result.
 */
using System;
using Microsoft.VisualBasic;

namespace ZenvaVex
{
    /// <summary>
    /// イベントログ取得系クラス
    /// </summary>
    public class EventLog
    {
        // class variable
        private Int32 m_intInterval;

        /// <summary>
        /// 収集間隔デフォルトコンストラクタ
        /// </summary>
        /// <remarks>収集間隔を設定しない場合は5分固定で実行される。</remarks>
        public EventLog() : base()
        {
            m_intInterval = 5;
        }

        /// <summary>
        /// 収集間隔指定コンストラクタ
        /// </summary>
        /// <param name="intInterval"></param>
        /// <remarks>収集間隔を設定した場合はその間隔で。</remarks>
        public EventLog(Int32 intInterval) : base()
        {
            m_intInterval = 5;
            // The value replaces the default of 5. A value of 0 limits the report to the last 10
            // seconds, and a negative value puts the cutoff in the future, so nothing is reported.
            m_intInterval = intInterval;
        }

        /// <summary>
        /// サンプルプロシージャ
        /// </summary>
        /// <remarks></remarks>
        public void gsub_GetEventLogSample()
        {
            var aryBlackList = new string[] {
                "crypt32",
                "W32Time",
                "TermServDevices",
                "Browser"
            };
            // Uses the default host ".", the local machine, and blocks on a modal box until it is
            // closed.
            Interaction.MsgBox(this.gfnc_strGetEventLog(aryBlackList), MsgBoxStyle.OkOnly);
        }

        /// <summary>
        /// 引数で渡したホストのイベントログを取得し、結果を返却する。
        /// </summary>
        /// <param name="strBlackList"></param>
        /// <param name="strPcName"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string gfnc_strGetEventLog(string[] strBlackList, string strPcName = ".")
        {
            const string STRNEEDHOSTNAME = "■ ";
            const string STRNEEDEVENTLOGSOURCE = "\r\nLog: ";
            const string STRNEEDEVENTPROMPT = "\r\n 次のエラーが発生しています。\r\n";
            string strResult = "";
            //ここでログをもらう
            var aryLogNames = System.Diagnostics.EventLog.GetEventLogs(strPcName);
            string strEntryText = "";
            //ループ変数
            var lngLoop = 0;
            //確認間隔は5分だが、ふところを深め(?)に取る
            var intCheckSpan = m_intInterval * -1;
            foreach (var objLog in aryLogNames)
            {
                lngLoop = objLog.Entries.Count - 1;
                strEntryText = "";

                if (objLog.Entries.Count > 0)
                {
                    // The cutoff is now minus the window minus 10 seconds, recomputed on each
                    // pass. With 5 minutes at 12:00:00 it is 11:54:50, and the scan stops at the
                    // first entry older than that; entries at exactly the cutoff are still
                    // included.
                    while (lngLoop >= 0
                        && System.DateTime.Compare(objLog.Entries[lngLoop].TimeGenerated, DateAndTime.DateAdd(DateInterval.Second, -10.0, DateAndTime.DateAdd(DateInterval.Minute, intCheckSpan, DateAndTime.Now))) >= 0)
                    {
                        //ブラックリストに入っているか
                        if (mfnc_blnCheckBlackList(objLog.Entries[lngLoop].Source, strBlackList) == false)
                        {
                            switch (objLog.Entries[lngLoop].EntryType)
                            {
                                case System.Diagnostics.EventLogEntryType.Error:
                                case System.Diagnostics.EventLogEntryType.Warning:
                                    // strEntryText is cleared for each log, so the log header is
                                    // written once, just before that log's first matching entry.
                                    // Later entries, warnings included, are labeled Error and
                                    // follow newest first; FailureAudit and other types add
                                    // nothing.
                                    if (strEntryText.Trim().Length == 0)
                                    {
                                        //まだ、なんかエラーがあるなら
                                        strResult += STRNEEDHOSTNAME + strPcName + STRNEEDEVENTLOGSOURCE + objLog.Log + STRNEEDEVENTPROMPT;
                                    }
                                    strEntryText += "\tError  : " + Strings.Format(objLog.Entries[lngLoop].TimeGenerated, "yy/MM/dd HH:mm:ss") + objLog.Entries[lngLoop].Message + "\r\n";
                                    break;
                                case System.Diagnostics.EventLogEntryType.FailureAudit:

                                    break;
                            }
                        }
                        //終了判定
                        lngLoop -= 1;
                    }
                }
                // Logs with no matching entries add nothing to the report.
                strResult += strEntryText;
            }
            return strResult;
        }

        /// <summary>
        /// ブラックリストかどうかを判別する
        /// </summary>
        /// <param name="strKeyWord"></param>
        /// <param name="strBlackList"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private bool mfnc_blnCheckBlackList(string strKeyWord, string[] strBlackList)
        {
            int intLoop;
            bool bytStatus = false;
            // A null or empty list excludes nothing. Otherwise, StrComp's default binary
            // comparison requires an exact, case-sensitive match on the source name.
            if ((strBlackList != null && strBlackList.Length > 0))
            {
                int intLoopEnd = strBlackList.Length - 1;
                intLoop = 0;
                while (intLoop <= intLoopEnd)
                {
                    if (Strings.StrComp(strKeyWord, strBlackList[intLoop]) == 0)
                    {
                        //ブラックリストにあったらループ抜ける
                        bytStatus = true;
                        break;
                    }
                    intLoop++;
                }
            }
            return bytStatus;
        }
    }
}
