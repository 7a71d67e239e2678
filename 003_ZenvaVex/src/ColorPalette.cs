using System;
using System.Drawing;
using Microsoft.VisualBasic;

namespace ZenvaVex
{
    /// <summary>
    /// 色操作用クラス
    /// </summary>
    /// <remarks></remarks>
    internal class ColorPalette
    {
        /// <summary>
        /// HTMLカラー名から .Net Drawing色に変換
        /// </summary>
        /// <param name="strColorName"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public Color HtmlColorNameToDrawingColor(string strColorName)
        {
            Color objColor = System.Drawing.ColorTranslator.FromHtml(strColorName);
            return objColor;
        }

        /// <summary>
        /// HTMLカラーコードから .Net Drawing色に変換
        /// </summary>
        /// <param name="strColorCode"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public Color HtmlColorCodeToDrawingColor(string strColorCode)
        {
            int intR;
            int intG;
            int intB;

            intR = Convert.ToInt32(Strings.Mid(strColorCode, strColorCode.Length - 5, 2), 16);
            intG = Convert.ToInt32(Strings.Mid(strColorCode, strColorCode.Length - 3, 2), 16);
            intB = Convert.ToInt32(Strings.Mid(strColorCode, strColorCode.Length - 1, 2), 16);

            Color objColor = this.RgbToDrawingColor(intR, intG, intB);
            return objColor;
        }

        /// <summary>
        /// RGB値から .Net Drawing色に変換
        /// </summary>
        /// <param name="intRed"></param>
        /// <param name="intGreen"></param>
        /// <param name="intBlue"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public Color RgbToDrawingColor(int intRed, int intGreen, int intBlue)
        {
            Color objColor = System.Drawing.ColorTranslator.FromOle(Information.RGB(intRed, intGreen, intBlue));
            return objColor;
        }

        /// <summary>
        /// .Net DrawingColor型色から HTMLカラー名に変換
        /// </summary>
        /// <param name="objColor"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string DrawingColorToHtmlColorName(Color objColor)
        {
            return System.Drawing.ColorTranslator.ToHtml(objColor);
        }

        /// <summary>
        /// HTMLカラー名 → HTMLカラーコードに変換
        /// </summary>
        /// <param name="strColorName"></param>
        /// <returns></returns>
        /// <remarks></remarks>
        public string HtmlColorNameToHtmlColorCode(string strColorName)
        {
            Color objColor = System.Drawing.ColorTranslator.FromHtml(strColorName);
            return string.Format("#{0:X2}{1:X2}{2:X2}", objColor.R, objColor.G, objColor.B);
        }
    }
}
