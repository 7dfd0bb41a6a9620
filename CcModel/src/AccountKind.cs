namespace CcModel
{
    /// <summary>
    /// 締め日の種類
    /// </summary>
    public enum AccountKind
    {
        /// <summary>
        /// 月末締め
        /// </summary>
        EndOfMonth,

        /// <summary>
        /// 特定の締め日
        /// </summary>
        SpecifiedDay
    }
}
