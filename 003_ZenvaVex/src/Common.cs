/*
 * Holds the program name that FileSystem's folder check uses as the title of each message box it
 * shows.
 */
using Microsoft.VisualBasic;

namespace ZenvaVex
{
    internal sealed class Common
    {
        #region "Public Variable"
        //================================================================
        // Public Variable for Windows Form
        //================================================================
        internal static string f_strProgramName = "Fabrikam Functions";
        #endregion
    }
}
