namespace ZenvaVex
{
    /// <summary>
    /// FTP処理
    /// </summary>
    /// <remarks></remarks>
    internal class Ftp
    {
    }
}
