/*
 * Measures and slices strings by Shift_JIS byte length, with 1-based positions as in VB. LeftB,
 * MidB and RightB all end in the private mfnc_strMidB, which encodes the string, copies a byte
 * range and decodes it back. MidB first steps over a split two-byte character, and RightB slices a
 * reversed copy and then reverses the result.
 */
using Microsoft.VisualBasic;
using System;
using System.Text;

namespace ZenvaVex
{
    /// <summary>
    /// 文字列操作用クラス
    /// </summary>
    /// <remarks></remarks>
    public class Character
    {
        /// <summary>
        /// 文字列のバイト数を返す
        /// </summary>
        /// <param name="strSource"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public int LenB(string strSource)
        {
            // ASCII characters count as one byte and most full-width Japanese characters as two,
            // so "aあ" gives 3.
            return System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strSource);
        }

        /// <summary>
        /// 文字列の左からバイト数で切り取る関数
        /// </summary>
        /// <param name="strSource"></param>
        /// <param name="Length"></param>
        /// <returns></returns>
        /// <remarks>スペースの可否などにも対応</remarks>
        public string LeftB(string strSource, int Length)
        {
            return this.mfnc_strMidB(strSource, 1, Length);
        }
        /// <summary>
        /// 文字列の指定位置からバイト数で切り取る関数
        /// </summary>
        /// <param name="strSource"></param>
        /// <param name="Start"></param>
        /// <param name="Length"></param>
        /// <returns></returns>
        /// <remarks>スペースの可否などにも対応</remarks>
        public string MidB(string strSource, int Start, int Length = 0)
        {
            int lngStart;

            lngStart = Start;

            //直前の文字が2バイトだった場合
            if ((lngStart > 1))
            {
                // If the bytes before Start come back shorter than Start - 1, Start sits on the
                // second byte of a two-byte character. Start then moves one byte on, and a nonzero
                // Length shrinks by one to keep the same end. For "aあb", MidB(s, 3, 2) then slices
                // one byte from byte 4, giving "b".
                string strWord = this.mfnc_strMidB(strSource, 1, lngStart - 1);

                //前文字が2バイト文字か
                if (LenB(strWord) < lngStart - 1)
                {
                    //開始位置を1つ次にいれる
                    lngStart += 1;
                    //もし、切り取りバイトが指定されていたら
                    if ((Length != 0))
                    {
                        //切り取り終点を+1下げる
                        Length -= 1;
                    }
                }
            }
            return this.mfnc_strMidB(strSource, lngStart, Length);
        }

        /// <summary>
        /// 文字列の右からバイト数で切り取る関数
        /// </summary>
        /// <param name="strSource"></param>
        /// <param name="Length"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string RightB(string strSource, int Length)
        {
            int lngLoop;
            string strMaeB = "";
            string strMae = "";
            string strWork = "";

            strWork = "";
            //まず文字列を反転する
            lngLoop = strSource.Length;
            while (lngLoop >= 1)
            {
                strMaeB += Strings.Mid(strSource, lngLoop, 1);
                lngLoop -= 1;
            }
            //反転した文字列から左を切り抜く
            strWork = this.mfnc_strMidB(strMaeB, 1, Length);
            //さらに文字列を反転する
            lngLoop = strMaeB.Length;
            // Counting down from the longer reversed source does no harm, because Strings.Mid
            // returns an empty string past the end of the slice. For example, RightB("abcde", 2)
            // cuts "ed" from "edcba" and restores "de".
            while (lngLoop >= 1)
            {
                strMae += Strings.Mid(strWork, lngLoop, 1);
                lngLoop -= 1;
            }

            return strMae;
        }

        /// <summary>
        /// 内部関数
        /// </summary>
        /// <param name="strSource"></param>
        /// <param name="Start"></param>
        /// <param name="Length"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        private string mfnc_strMidB(string strSource, int Start, int Length = 0)
        {
            string strWork = "";

            // An empty source or a Start past the last byte returns an empty string. A Start below
            // 1 makes the copy index negative, and Array.Copy throws.
            if (strSource.Length > 0 && Start <= this.LenB(strSource))
            {
                // Zero or an overlong Length is clamped to the bytes left: with 10 bytes and Start
                // 4, Length becomes 7.
                if (Length == 0 || Length > (this.LenB(strSource) - Start + 1))
                {
                    Length = this.LenB(strSource) - Start + 1;
                }
                byte[] b;
                System.Text.Encoding enc = System.Text.Encoding.GetEncoding("Shift-JIS");
                b = new byte[Length];
                Array.Copy(enc.GetBytes(strSource), Start - 1, b, 0, Length);
                strWork = enc.GetString(b);
                // If the decoded text re-encodes to exactly one byte more than was copied, its
                // last character is dropped. This can happen when the range ends on the first byte
                // of a two-byte character.
                int intLength = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strWork);
                //切り取り状態がおかしいときは調整
                if (Length == intLength - 1)
                {
                    strWork = strWork.Substring(0, strWork.Length - 1);
                }
            }
            return strWork;
        }

        /// <summary>
        /// VisualBasic.StrDup の .NET 版
        /// </summary>
        /// <param name="strValue"></param>
        /// <param name="intRepeat"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string Repeat(string strValue, int intRepeat)
        {

            // Space(n) gives n spaces and each is replaced with strValue, so Repeat("ab", 3) is
            // "ababab" and a count of 0 gives an empty string.
            string strWork = Strings.Space(intRepeat);
            return strWork.Replace(" ", strValue);
        }
    }
}
