/*
 * Enumerations for account-master attributes: a season period, a Sunday-to-Saturday weekday index,
 * and pattern indexes A through E.
 */
namespace XmlParser.XML_AccountMaster
{
    public enum WCoreSeasonValues
    {
        NormalPeriod,   // 通常期間
        SeasonalPeriod, // 季節特例期間
    }

    public enum WCoreWIndexValues
    {
        Sunday,
        Monday,
        Tuesday,
        Wednesday,
        Thursday,
        Friday,
        Saturday,
    }

    public enum YPatternIndexValues
    {
        A,  // A
        B,
        C,  // 判定用
        D,  // 判定用
        E,  // 通常営業日
    }
}
