/*
 * Expresses the span between two timestamps as a DateTime on the first day of year 1, so the
 * elapsed time reads as a clock time.
 */
using Microsoft.VisualBasic;
using System;

namespace ZenvaVex
{
    /// <summary>
    /// 日時操作用クラス
    /// </summary>
    /// <remarks></remarks>
    public class DateTime
    {
        /// <summary>
        /// 日付の差に時間を返す。
        /// </summary>
        /// <param name="datStart"></param>
        /// <param name="datEnd"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public System.DateTime gfnc_datTimeDiff(System.DateTime datStart, System.DateTime datEnd)
        {
            System.DateTime functionReturnValue = default(System.DateTime);
            try
            {
                TimeSpan datDiff = datEnd - datStart;
                // From 09:00 to 10:30 gives 01:30:00. A negative span falls below
                // DateTime.MinValue and throws; the exception is swallowed and the default value
                // is returned.
                functionReturnValue = DateAndTime.TimeValue("00:00:00").Add(datDiff);
            }
            catch (Exception)
            {
            }
            return functionReturnValue;
        }
    }
}
