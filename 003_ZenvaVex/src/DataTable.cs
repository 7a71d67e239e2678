namespace ZenvaVex
{
    /// <summary>
    /// DataTable操作用クラス
    /// </summary>
    /// <remarks></remarks>
    internal class DataTable
    {
    }
}
