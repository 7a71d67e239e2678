/*
 * Builds a text report of services on a host that are not in the Running state, so paused or
 * pending services count too. A header line is written once before the first such service,
 * followed by one tab-indented display name per line. A null list checks every service; otherwise
 * only services whose name contains a listed entry are checked.
 */
using System;
using System.ServiceProcess;
using Microsoft.VisualBasic;

namespace ZenvaVex
{
    /// <summary>
    /// サービスに関する処理
    /// </summary>
    /// <remarks></remarks>
    public class Service
    {
        /// <summary>
        /// 指定したサービスのログを返却する
        /// </summary>
        /// <param name="strWhiteList"></param>
        /// <param name="strPcName"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string gfnc_strServiceLog(string[] strWhiteList, string strPcName)
        {
            int lngLoop;
            int lngLoop2;
            //ここでログをもらう
            ServiceController[] aryServices = ServiceController.GetServices(strPcName);
            string strServiceLog = "";

            lngLoop2 = 0;
            for (lngLoop = 0; lngLoop < aryServices.Length; lngLoop++)
            {
                //NULLなら指定なし=すべてのサービスをチェック
                if (strWhiteList == null)
                {
                    // スタートアップ時に無効(Manual)のサービスのチェックは省く
                    // 除去したい場合には、StartType属性を見るようにする
                    if (aryServices[lngLoop].Status != ServiceControllerStatus.Running)
                    {
                        //まだ、なんかエラーがあるなら
                        if (strServiceLog.Trim().Length == 0)
                        {
                            strServiceLog += "■ " + strPcName + "\r\n 次のサービスが停止しています。\r\n";
                        }
                        strServiceLog += '\t' + aryServices[lngLoop].DisplayName + "\r\n";
                    }
                }
                else
                {
                    // An empty list runs this loop zero times, so nothing is reported. An empty
                    // entry matches every service, since InStr finds an empty string at position
                    // 1.
                    for (lngLoop2 = 0; lngLoop2 < strWhiteList.Length; lngLoop2++)
                    {
                        // Upper-casing both sides makes the binary InStr a case-insensitive
                        // substring test, so "sql" matches MSSQLSERVER.
                        if (Strings.InStr(aryServices[lngLoop].ServiceName.ToUpper(), strWhiteList[lngLoop2].ToUpper(), Microsoft.VisualBasic.CompareMethod.Binary) > 0)
                        {
                            //ホワイトリストに入っていると
                            if (aryServices[lngLoop].Status != ServiceControllerStatus.Running)
                            {
                                //サービスが動いていなければ
                                if (strServiceLog.Trim().Length == 0)
                                {
                                    strServiceLog += "■ " + strPcName + "\r\n 次のサービスが停止しています。\r\n";
                                }
                                strServiceLog += '\t' + aryServices[lngLoop].DisplayName + "\r\n";
                            }
                            // Leaving at the first matching entry keeps a service from being
                            // listed twice.
                            break;
                        }
                    }
                }
            }
            return strServiceLog;
        }
    }
}
