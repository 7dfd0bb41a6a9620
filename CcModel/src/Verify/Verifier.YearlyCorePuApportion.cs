/*
 * Checks the controller's yearly partial-load core settings and its per-unit apportion data
 * against parsed XML lists, recording each mismatch through addDiff under rule codes 2-5 and 2-2.
 * Each comparison reports model-only entries as additions, XML-only entries as deletions, and
 * entries on both sides with differing values as changes. Both entry points do nothing unless
 * m_cc.UseApportion is set. Apportion lists are routed by AeSubNo to the matching sub-controller,
 * whose verifier compares its own units using the standby mode of the calling controller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_Apportion;

namespace CcModel.Verify {
  public partial class Verifier {
    #region rule 2-5
    /// <summary>
    /// Core times are compared per CorePattern value, keyed only on start hour and minute; annual
    /// dates are keyed on year, month and day.
    /// </summary>
    protected void compare_YearlyCoreTime(IDictionary<XmlData_YCoreTimeMasterList, IEnumerable<XmlData_YCoreTimeMasterRecord>> xml_YCoreTimeMasterLists, IEnumerable<XmlData_YCoreDateRecord> xml_YCoreDateList) {
      if (!m_cc.UseApportion)
        return;

      #region --同時使用時間--
      foreach (CorePattern pattern in Enum.GetValues(typeof(CorePattern))) {
        // FirstOrDefault on a dictionary yields a default pair with a null Value when no list
        // carries this pattern, so the empty-list fallback makes every model time for that pattern
        // report as added.
        var xmlRecords = xml_YCoreTimeMasterLists.FirstOrDefault(p => p.Key.Pattern == Converter.YPatternIndexConverter.toParser(pattern)).Value;
        if (xmlRecords == null)
          xmlRecords = new List<XmlData_YCoreTimeMasterRecord>();

        IEnumerable<CoreTimeSpan> coreSettings = m_cc.Charge.CoreSetting.YearSetting.CoreTimeSetting[pattern].Settings;

        foreach (var c in coreSettings.Where(c => !xmlRecords.Any(r => c.StartHour == r.StartHour && c.StartMinute == r.StartMinute)))
          //追加 Add new
          addDiff( //部分負荷基準時間帯{0}は、保有していません。
          new DiffCode(2, 5, 7),
          new DiffDetails(pattern, new DiffDetails.Time(c.StartHour, c.StartMinute)),
          new DiffDetails());

        foreach (var r in xmlRecords.Where(r => !coreSettings.Any(c => c.StartHour == r.StartHour && c.StartMinute == r.StartMinute)))
          //削除 Delete
          addDiff( //部分負荷基準時間帯{0}を、保有していません。
          new DiffCode(2, 5, 8),
          new DiffDetails(),
          new DiffDetails(pattern, new DiffDetails.Time(r.StartHour, r.StartMinute)));

        // Only times present on both sides reach this loop, so xmlCore is found and only the kind
        // can differ.
        foreach (var c in coreSettings.Where(c => xmlRecords.Any(r => c.StartHour == r.StartHour && c.StartMinute == r.StartMinute))) {
          var xmlCore = xmlRecords.FirstOrDefault(r => c.StartHour == r.StartHour && c.StartMinute == r.StartMinute);
          var model1 = c.CoreKind;
          var model2 = getValueOrNull(() => Converter.CoreTimeKindConverter.toModel(xmlCore.CoreIndex));
          if (model1 != model2)
            //部分負荷基準時間帯{0}の{1}時{2}分の基準の区分は、{3}としていますが、{4}となっています。
            addDiff(
            new DiffCode(2, 5, 9),
            new DiffDetails(pattern, new DiffDetails.Time(c.StartHour, c.StartMinute), model1),
            new DiffDetails(pattern, new DiffDetails.Time(c.StartHour, c.StartMinute), model2));
        }
      }
      #endregion

      #region --年間日設定--
      var dateSettings = m_cc.Charge.CoreSetting.YearSetting.DateSetting.Settings;
      // A null Year is kept on both sides, and two null years compare equal, so such dates are
      // matched by month and day only; dated entries from years before the current one are ignored
      // in all three comparisons.
      var now = DateTime.Today;

      foreach (var d in dateSettings.Where(d => d.Year == null || d.Year >= now.Year).Where(d => !xml_YCoreDateList.Any(r => d.Year == r.Year && d.Month == r.Month && d.Day == r.Day)))
        //追加 Add new
        addDiff(
        //年間完全日となる月日{0}は、保有していません。
        new DiffCode(2, 5, 10),
        new DiffDetails(new DiffDetails.Date(d.Year, d.Month, d.Day)),
        new DiffDetails());

      foreach (var r in xml_YCoreDateList.Where(r => r.Year == null || r.Year >= now.Year).Where(r => !dateSettings.Any(d => d.Year == r.Year && d.Month == r.Month && d.Day == r.Day)))
        //削除 Delete
        addDiff(
        //年間完全日となる月日{0}を、保有していません。
        new DiffCode(2, 5, 11),
        new DiffDetails(),
        new DiffDetails(new DiffDetails.Date(r.Year, r.Month, r.Day)));

      foreach (var d in dateSettings.Where(d => d.Year == null || d.Year >= now.Year).Where(d => xml_YCoreDateList.Any(r => d.Year == r.Year && d.Month == r.Month && d.Day == r.Day))) {
        // First cannot throw here because the filter kept only dates that have an XML match.
        var xmlRecord = xml_YCoreDateList.First(r => d.Year == r.Year && d.Month == r.Month && d.Day == r.Day);
        var model1 = d.Pattern;
        var model2 = getValueOrNull(() => Converter.YPatternIndexConverter.toModel(xmlRecord.Pattern));
        if (model1 != model2)
          //年間完全日となる{0}年{1}月{2}日の部分負荷基準の区分は、{3}としていますが、{4}となっています。
          addDiff(
          new DiffCode(2, 5, 12),
          new DiffDetails(new DiffDetails.Date(d.Year, d.Month, d.Day), model1),
          new DiffDetails(new DiffDetails.Date(d.Year, d.Month, d.Day), model2));
      }
      #endregion
    }

    #endregion

    #region rule 2-2
    protected void compare_PuApportionData(IDictionary<XmlData_PuApportionDataList, IEnumerable<XmlData_PuApportionDataRecord>> xml_PuApportionLists) {
      if (!m_cc.UseApportion)
        return;

      foreach (var data in xml_PuApportionLists) {
        var xmlInfo = data.Key;
        var xmlRecords = data.Value;

        // XML lists whose AeSubNo resolves to no sub-controller are skipped without a diff.
        var cc = m_cc.GetSystemCc(xmlInfo.AeSubNo);
        if (cc != null)
          cc.Verifier.compare_PuApportionData(m_cc, xmlRecords);
      }
    }

    /// <summary>
    /// Runs on the sub-controller's verifier: units come from its own m_cc, while the standby mode
    /// setting is read from parent.
    /// </summary>
    protected void compare_PuApportionData(CC parent, IEnumerable<XmlData_PuApportionDataRecord> xml_PuApportionList) {
      foreach (var pu in puSettingTargets(m_cc).Where(i => !xml_PuApportionList.Any(r => i.Address == r.Address)))
        addDiff( //基本情報登録一覧にカウンタ用室内機アドレス{0}を登録していません。
        new DiffCode(2, 2, 4),
        new DiffDetails((DiffDetails.Adr)pu.Address),
        new DiffDetails());

      // puSettingTargets is re-evaluated for every XML record, so the unit list is rebuilt on each
      // check.
      foreach (var r in xml_PuApportionList.Where(r => !puSettingTargets(m_cc).Any(i => i.Address == r.Address)))
        addDiff( //基本情報登録一覧にカウンタ用室内機アドレス{0}を登録しています。
        new DiffCode(2, 2, 5),
        new DiffDetails(),
        new DiffDetails((DiffDetails.Adr)r.Address));

      foreach (var pu in puSettingTargets(m_cc).Where(pu => xml_PuApportionList.Any(r => pu.Address == r.Address))) {
        var r = xml_PuApportionList.First(i => pu.Address == i.Address);
        // Standby consumption is compared only when the parent's OcStandbyMode is On; otherwise
        // units matched by address produce no diff.
        if (parent.Charge.ApportionSetting.OcStandbyMode == ApportionSetting.OcStandbyModeList.On) {
          //「基本情報登録一覧」、「同時使用率データ」で設定しているカウンタ用室内機アドレス{0}の室内機のスタンバイ状態電力消費量は{1} kWh となっています。
          var model1 = getValueOrNull(() => ((IUnitOutdoorCapacity)pu).OutdoorStandbyPowerConsumption);
          // The XML value is cast to decimal so it compares directly with the unit's outdoor
          // standby consumption.
          var model2 = (decimal)r.StandbyPowerConsumption;
          if (model1 != model2)
            addDiff(new DiffCode(2, 2, 6),
            new DiffDetails((DiffDetails.Adr)pu.Address, (DiffDetails.ElecEnergy)model1),
            new DiffDetails((DiffDetails.Adr)pu.Address, (DiffDetails.ElecEnergy)model2));
        }
      }
    }

    /// <summary>
    /// Flattens the Pumps of every setting in the referenced system into one sequence of units
    /// matched by Address.
    /// </summary>
    private IEnumerable<Unit> puSettingTargets(CC cc) => cc.RefSystem.Settings.SelectMany(i => i.Pumps);
    #endregion
  }
}
