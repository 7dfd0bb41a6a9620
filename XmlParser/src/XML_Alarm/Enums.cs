namespace XmlParser.XML_Alarm
{
    public enum AlarmRoutePriorityLevelValues
    {
        /// <summary>
        /// Route priorities start at zero with communication errors, and the six user levels follow
        /// the fixed ones.
        /// </summary>
        CommError = 0,      // 通信エラー
        UnitWarning,        // 装置異常(コード)
        UnitError,          // 装置異常(ルート)
        GeneralError,       // 一般異常
        UserSetting1,       // ユーザ設定優先度1
        UserSetting2,       // ユーザ設定優先度2
        UserSetting3,       // ユーザ設定優先度3
        UserSetting4,       // ユーザ設定優先度4
        UserSetting5,       // ユーザ設定優先度5
        UserSetting6,       // ユーザ設定優先度6
    }
    public enum AlarmCodePriorityLevelValues
    {
        /// <summary>
        /// Code priorities hold only the six user levels, so the same name has a different number
        /// here than in the route enum.
        /// </summary>
        UserSetting1 = 0,   // ユーザ設定優先度1
        UserSetting2,       // ユーザ設定優先度2
        UserSetting3,       // ユーザ設定優先度3
        UserSetting4,       // ユーザ設定優先度4
        UserSetting5,       // ユーザ設定優先度5
        UserSetting6,       // ユーザ設定優先度6
    }
}
