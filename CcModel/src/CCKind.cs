namespace CcModel
{
    /// <summary>
    /// CCの種類
    /// </summary>
    public enum CcKind
    {
        /// <summary>
        /// AE200-MnetGW
        /// </summary>
        AE200_UseMnet,

        /// <summary>
        /// AE200 CsGW
        /// </summary>
        AE200_NotuseMnet,

        /// <summary>
        /// AE200 アカウント
        /// </summary>
        AE200_Account,

        /// <summary>
        /// EW-50
        /// </summary>
        EW50,

        /// <summary>
        /// Sub-CC
        /// </summary>
        SubCC
    }

    /// <summary>
    /// APPの動作パターン
    /// </summary>
    public enum CorePattern
    {
        /// <summary>
        /// Members carry implicit values 0 to 4 in this order, so inserting or reordering changes
        /// the stored or compared numbers.
        /// </summary>
        A,
        B,
        C,
        D,
        E
    }

    /// <summary>
    /// 1回起動の時間
    /// </summary>
    public enum CoreTimeKind
    {
        /// <summary>
        /// None is -1 so it never matches a real duration, which run 1 to 5; no member has value 0,
        /// so default(CoreTimeKind) is not a named member.
        /// </summary>
        None = -1,
        Kind1 = 1,
        Kind2 = 2,
        Kind3 = 3,
        Kind4 = 4,
        Kind5 = 5
    }

    /// <summary>
    /// 集約コントローラに変換するための国一覧
    /// </summary>
    public enum CountryList
    {
        /// <summary>
        /// Japan
        /// </summary>
        JA,
        /// <summary>
        /// North America
        /// </summary>
        NA,
        /// <summary>
        /// Other
        /// </summary>
        OTHER,
        /// <summary>
        /// Europe / Russia
        /// </summary>
        EU_RU,
        /// <summary>
        /// China
        /// </summary>
        China,
    }
}
