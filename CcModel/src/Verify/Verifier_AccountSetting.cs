/*
 * Compares the stored billing close day and time, the weekly core-time season span and the
 * per-weekday core-time entries with values parsed from XML. Each mismatch is recorded with
 * addDiff as a DiffCode plus two DiffDetails, the stored side first and the XML side second.
 * compare_AccountSetting reads the parent cc's charge when m_cc is a sub cc of one that uses
 * apportioning, while compare_WeeklyCoreTime reads only m_cc's own charge. Where building an
 * XML-side value throws, the exception is swallowed and the comparison runs against null or a
 * default span.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_Account;
using XmlParser.XML_AccountMaster;

namespace CcModel.Verify
{
    public partial class Verifier
    {
        private void compare_AccountSetting(XmlData_Account xml_Account)
        {
            // Sub ccs whose parent uses apportioning are checked too, against the parent's
            // settings; any other cc without apportioning records nothing.
            if (!m_cc.UseApportion && !m_cc.IsSubCcOfUseApportion) return;
            // When IsSubCcOfUseApportion is true, m_cc must be a SubCC, since otherwise this cast
            // throws InvalidCastException.
            var target = m_cc.IsSubCcOfUseApportion ? ((SubCC)m_cc).ParentCc : m_cc;
            
            //　締日
            var account = target.Charge.AccountDayKind == AccountKind.EndOfMonth ? 0 : target.Charge.AccountDay;
            // An end-of-month close day is encoded as 0, so a stored EndOfMonth kind matches an
            // XML day of 0, while a fixed day such as 25 is compared as 25.
            if (account != getValueOrNull(() => xml_Account.Day))
            {
                addDiff(new DiffCode(2, 5, 1),
                    new DiffDetails((DiffDetails.AccountDay)account),
                    new DiffDetails((DiffDetails.AccountDay)getValueOrNull(() => xml_Account.Day)));
            }

            //　締時刻
            var ct = new DiffDetails.Time(target.Charge.AccountStartTimeHour, target.Charge.AccountStartTimeMinute);
            // xct stays null when the XML hour or minute cannot form a Time, and the stored time
            // is then compared against null.
            DiffDetails.Time xct = null;
            try
            {
                xct = new DiffDetails.Time(xml_Account.Hour, xml_Account.Minute);
            }
            catch { }
            if (!ct.Equals(xct))
            {
                addDiff(new DiffCode(2, 5, 2),
                        new DiffDetails(ct),
                        new DiffDetails(xct));
            }
        }

        protected void compare_WeeklyCoreTime(XmlData_AccountMaster xml_AccountMaster, IDictionary<XmlData_WCoreTimeMasterList, IEnumerable<XmlData_WCoreTimeMasterRecord>> xml_WCoreTimeMasterLists)
        {
            if (!m_cc.UseApportion) return;

            //　週間契約時通期間
            var ss = new DiffDetails.SeasonSpan();
            // With the seasonal period disabled, ss keeps its default values rather than the
            // stored months and days.
            if (m_cc.Charge.CoreSetting.WeekSetting.EnableSeasonalPeriod)
            {
                ss.StartMonth = m_cc.Charge.CoreSetting.WeekSetting.StartMonth;
                ss.StartDay = m_cc.Charge.CoreSetting.WeekSetting.StartDay;
                ss.EndMonth = m_cc.Charge.CoreSetting.WeekSetting.EndMonth;
                ss.EndDay = m_cc.Charge.CoreSetting.WeekSetting.EndDay;
            }
            DiffDetails.SeasonSpan xss;
            // If the XML span cannot be built, xss falls back to the same default span used for a
            // disabled seasonal period.
            try
            {
                xss = new DiffDetails.SeasonSpan(
                    xml_AccountMaster.WCoreSeasonStartMonth,
                    xml_AccountMaster.WCoreSeasonStartDay,
                    xml_AccountMaster.WCoreSeasonEndMonth,
                    xml_AccountMaster.WCoreSeasonEndDay);
            }
            catch { xss = new DiffDetails.SeasonSpan(); }
            if (!ss.Equals(xss))
            {
                addDiff(new DiffCode(2, 5, 3),
                        new DiffDetails(ss),
                        new DiffDetails(xss));
            }
            // Stored entries and XML records are paired by start hour and minute alone; their core
            // kinds are compared separately below.
            Func<CoreTimeSpan, XmlData_WCoreTimeMasterRecord, bool> sameTime = (s, x) =>
            {
                return s.StartHour == x.StartHour && s.StartMinute == x.StartMinute;
            };

            // Normal maps to the normal-period settings and WCoreSeasonValues.NormalPeriod. Any other
            // season value maps to the seasonal ones.
            foreach (DiffDetails.CoreWeekSeason season in Enum.GetValues(typeof(DiffDetails.CoreWeekSeason)))
            {
                var week = season == DiffDetails.CoreWeekSeason.Normal ? m_cc.Charge.CoreSetting.WeekSetting.NormalCoreTimeSetting : m_cc.Charge.CoreSetting.WeekSetting.SeasonalCoreTimeSetting;
                var seasonXml = season == DiffDetails.CoreWeekSeason.Normal ? WCoreSeasonValues.NormalPeriod : WCoreSeasonValues.SeasonalPeriod;

                foreach (CoreWeekday weekday in Enum.GetValues(typeof(CoreWeekday)))
                {
                    var coreSettings = week[weekday].Settings;
                    // When no XML list has this season and weekday, FirstOrDefault returns a
                    // default pair whose Value is null, which the next line replaces with an empty
                    // list.
                    var xmlRecords = xml_WCoreTimeMasterLists.FirstOrDefault(km => km.Key.Season == seasonXml && Converter.WCoreWIndexConverter.toModel(km.Key.WIndex) == weekday).Value;
                    xmlRecords = xmlRecords ?? new List<XmlData_WCoreTimeMasterRecord>();
                    // Stored entries of kind None are reported as stored-only with an empty XML
                    // side, whatever the XML holds for that time.
                    foreach (var cs in coreSettings.Where(c => c.CoreKind == CoreTimeKind.None))
                    {
                        addDiff(new DiffCode(2, 5, 4),
                                new DiffDetails(season, weekday, new DiffDetails.Time(cs.StartHour, cs.StartMinute)),
                                new DiffDetails());
                    }

                    // An XML record counts as extra when no stored entry, None entries included,
                    // shares its start time.
                    foreach (var xcr in xmlRecords.Where(x => !coreSettings.Any(c => sameTime(c, x))))
                    {
                        addDiff(new DiffCode(2, 5, 5),
                                new DiffDetails(),
                                new DiffDetails(season, weekday, new DiffDetails.Time(xcr.StartHour, xcr.StartMinute)));
                    }

                    foreach (var s in coreSettings.Where(c => c.CoreKind != CoreTimeKind.None))
                    {
                        // xmlCore is null when no XML record shares this start time; the kind read
                        // from it goes through getValueOrNull. For example, a stored 08:30 entry
                        // whose XML record at 08:30 converts to a different kind yields one diff
                        // carrying both kinds at 08:30.
                        var xmlCore = xmlRecords.FirstOrDefault(x => sameTime(s, x));
                        var ck = s.CoreKind;
                        var xck = getValueOrNull(() => Converter.CoreTimeKindConverter.toModel(xmlCore.CoreIndex));
                        if (ck != xck)
                        {
                            addDiff(new DiffCode(2, 5, 6),
                                    new DiffDetails(season, weekday, new DiffDetails.Time(s.StartHour, s.StartMinute), ck),
                                    new DiffDetails(season, weekday, new DiffDetails.Time(s.StartHour, s.StartMinute), xck));
                        }
                    }
                }
            }
        }
    }
}
