/*
 * Turns verification differences into display text for the GUI. Form names and messages come from
 * resource properties looked up by reflection, using a name built from the levels of a DiffCode.
 * CreateDetailString renders each element of a DiffDetails data array by finding, through
 * reflection, a public ToStringEx overload that accepts the element's runtime type, then joins the
 * results with commas. Each overload formats one kind of value: numeric wrappers are converted
 * through absNumber to a nullable decimal, and enums map to resource strings with an unknown-value
 * fallback. The only outside state read is the application's temperature unit setting.
 */
namespace ISTool.GUI.Controller
{
  using System.Linq;
  using System.Reflection;

  using CcModel;
  using CcModel.Verify;
  using GUI.Resources.StringResource;

  public static class ctlVerify_StringConverter
  {
    /// <summary>
    /// Builds the property name from the first two levels of the code, so levels formatting as A
    /// and B look up FormName_A_B. NonPublic is needed because the resource properties are not
    /// public. A code with no matching resource yields an empty string, not an exception.
    /// </summary>
    public static string ToFormName(
      DiffCode code
    )
    {
      var obj = typeof(Resources_Verify).GetProperty(
        string.Format("FormName_{0}_{1}",
          code.L1, code.L2),
        BindingFlags.NonPublic | BindingFlags.Static | BindingFlags.GetProperty
      );
      if (obj == null)
        return string.Empty;

      return (string)obj.GetValue(typeof(Resources_Verify), null);
    }
    /// <summary>
    /// Uses the same lookup as ToFormName, but adds the third level to the name, so one form can
    /// carry several messages.
    /// </summary>
    public static string ToMessage(
      DiffCode code
    )
    {
      var obj = typeof(Resources_Verify).GetProperty(
        string.Format("ErrMsg_{0}_{1}_{2}",
          code.L1, code.L2, code.L3),
        BindingFlags.NonPublic | BindingFlags.Static | BindingFlags.GetProperty
      );
      if (obj == null)
        return string.Empty;

      return (string)obj.GetValue(typeof(Resources_Verify), null);
    }
    /// <summary>
    /// Reads from Resources_Msg rather than Resources_Verify, under the FormNameMsg_ prefix. It
    /// returns an empty string when no such property exists.
    /// </summary>
    public static string ToFormNameMessage(
      DiffCode code
    )
    {
      var obj = typeof(Resources_Msg).GetProperty(
        string.Format("FormNameMsg_{0}_{1}",
          code.L1, code.L2),
        BindingFlags.NonPublic | BindingFlags.Static | BindingFlags.GetProperty
      );
      if (obj == null)
        return string.Empty;

      return (string)obj.GetValue(typeof(Resources_Msg), null);
    }

    public static string CreateDetailString(
      DiffDetails diff
    )
    {
      // Dispatches on the runtime type of each element, so adding a new ToStringEx overload is
      // enough to change how that type is shown. The overload must be public and static, because
      // GetMethod with only a type array searches public methods.
      System.Func<object, string> tostring = ((object o) =>
      {
        // A null element has no runtime type to dispatch on, so it is shown as the unknown-value
        // text.
        if (o == null)
          return Resources_Verify.Val_Unknown;

        string str;
        var method = typeof(ctlVerify_StringConverter)
          .GetMethod("ToStringEx",
                     new System.Type[] { o.GetType() }, null);
        if (method != null)
        {
          // Reflection wraps anything thrown inside the overload, such as reading Value from a
          // null wrapper. Catching it here turns such a failure into the unknown-value text for
          // that one element instead of failing the whole line.
          try
          {
            str = (string)method.Invoke(null, new object[] { o });
          }
          catch
          {
            str = Resources_Verify.Val_Unknown;
          }
        }
        else
          return o.ToString();

        return str;
      });

      // Datas must be an object array or the cast throws. An empty array gives an empty string.
      return string.Join(",",
        from d in (object[])diff.Datas
        select tostring(d)
      );
    }
    /// <summary>
    /// Wraps the text in double quotes, so 12.5 becomes "12.5" with the quotes, and an empty string
    /// becomes two quote marks.
    /// </summary>
    private static string addBracket(
      string str
    )
    {
      return string.Format("\"{0}\"", str);
    }
    /// <summary>
    /// Like the other plain numeric wrappers below, this reads Value without a null check. A null
    /// number throws, and when the call comes through CreateDetailString it is shown as unknown.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.Gno val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    public static string ToStringEx(
      DiffDetails.Adr val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    public static string ToStringEx(
      DiffDetails.Cno val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    public static string ToStringEx(
      DiffDetails.Ch val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    public static string ToStringEx(
      DiffDetails.Bno val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    public static string ToStringEx(
      DiffDetails.CcSubNo val
    )
    {
      return ((decimal?)(DiffDetails.absNumber)val).Value.ToString();
    }
    /// <summary>
    /// A missing reading is shown as empty quotes. A present reading is rounded and quoted.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.ValMCt val
    )
    {
      if (!((decimal?)(DiffDetails.absNumber)val).HasValue)
        return addBracket(string.Empty);

      var number = ((decimal?)(DiffDetails.absNumber)val).Value;
      // Only temperature sensors are converted, and only when the application is set to
      // Fahrenheit. Humidity values are always shown as stored.
      if (val.Type == CcModel.MCtCh.SensorType.Temp &&
          AppSettings.TempUnitSettting == AppSettings.TempUnit.F)
      {
        number = Temperature.CtoF(number);
      }
      // Math.Round with no mode rounds halves to even, so 25.25 gives 25.2 and 25.35 gives 25.4.
      // The 0.0 format then keeps one decimal, so 20 gives "20.0".
      return addBracket(System.Math.Round(number, 1).ToString("0.0"));
    }
    /// <summary>
    /// Uses the same steps as the ValMCt overload, but converts with CtoFOffset instead of CtoF
    /// because the value is an offset.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.ValMCtOffset val
    )
    {
      if (!((decimal?)(DiffDetails.absNumber)val).HasValue)
        return addBracket(string.Empty);

      var number = ((decimal?)(DiffDetails.absNumber)val).Value;
      if (val.Type == CcModel.MCtCh.SensorType.Temp &&
          AppSettings.TempUnitSettting == AppSettings.TempUnit.F)
      {
        number = Temperature.CtoFOffset(number);
      }
      return addBracket(System.Math.Round(number, 1).ToString("0.0"));
    }
    /// <summary>
    /// A missing pulse value returns the unknown text without quotes, unlike the empty quotes used
    /// for sensor values. A present value shows two decimals, so 1.5 gives "1.50".
    /// </summary>
    public static string ToStringEx(
      DiffDetails.PulseMCp val
    )
    {
      if (!((decimal?)(DiffDetails.absNumber)val).HasValue)
        return Resources_Verify.Val_Unknown;

      var number = ((decimal?)(DiffDetails.absNumber)val).Value;
      return addBracket(number.ToString("0.00"));
    }
    /// <summary>
    /// Shows three decimals, so 2 gives "2.000". A null value throws.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.ElecEnergy val
    )
    {
      return addBracket(((decimal?)(DiffDetails.absNumber)val).Value.ToString("0.000"));
    }
    /// <summary>
    /// Zero stands for the end of the month and is shown with its own text. Any other number is
    /// shown as is, so 15 gives 15.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.AccountDay val
    )
    {
      var number = ((decimal?)(DiffDetails.absNumber)val).Value;
      if (number != 0M)
        return number.ToString();
      else
        return Resources_Verify.Val_Chg_AccountDay_EndOfMonth;
    }
    /// <summary>
    /// Only a span with all four parts null counts as disabled. A partly filled span prints null
    /// parts as empty fields, so start 4/1 with no end gives 4,1,,.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.SeasonSpan val
    )
    {
      if ((val.StartMonth == null) && (val.StartDay == null) &&
          (val.EndMonth == null) && (val.EndDay == null))
        return Resources_Verify.Val_Chg_Season_Disable;

      return string.Format("{0},{1},{2},{3}",
        val.StartMonth, val.StartDay, val.EndMonth, val.EndDay);
    }
    /// <summary>
    /// The parts are joined without padding, so month 3 prints as 3, not 03.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.Date val
    )
    {
      return string.Join(",", val.Year, val.Month, val.Day);
    }
    /// <summary>
    /// The hour has no padding and the minute is padded to two digits, so 9 and 5 give 9:05.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.Time val
    )
    {
      return string.Format("{0:d1}:{1:d2}", val.Hour, val.Minute);
    }
    /// <summary>
    /// Matches the exact unit class type. Any other type, including subclasses, gives the unknown
    /// text.
    /// </summary>
    public static string ToStringEx(System.Type val)
    {
      if (val == typeof(IC))
        return Resources_Verify.Val_Grp_UnitType_IC;
      if (val == typeof(AIC))
        return Resources_Verify.Val_Grp_UnitType_AIC;
      if (val == typeof(BU))
        return Resources_Verify.Val_Grp_UnitType_BU;
      if (val == typeof(WH))
        return Resources_Verify.Val_Grp_UnitType_BU;
      if (val == typeof(CEh))
        return Resources_Verify.Val_Grp_UnitType_CEh;
      if (val == typeof(CH))
        return Resources_Verify.Val_Grp_UnitType_CH;
      if (val == typeof(CHE))
        return Resources_Verify.Val_Grp_UnitType_CHE;
      if (val == typeof(LC))
        return Resources_Verify.Val_Grp_UnitType_LC;
      if (val == typeof(ICHH))
        return Resources_Verify.Val_Grp_UnitType_ICHH;
      if (val == typeof(DC))
        return Resources_Verify.Val_Grp_UnitType_DC;
      if (val == typeof(RC))
        return Resources_Verify.Val_Grp_UnitType_RC;
      if (val == typeof(SC))
        return Resources_Verify.Val_Grp_UnitType_SC;
      if (val == typeof(AHC))
        return Resources_Verify.Val_Grp_UnitType_AHC;

      return Resources_Verify.Val_Unknown;
    }
    /// <summary>
    /// Like the enum overloads after it, undefined numeric values cast to the enum fall to the
    /// default case and show the unknown text.
    /// </summary>
    public static string ToStringEx(
      CcModel.DcGroup.DcOperationType val
    )
    {
      switch (val)
      {
        case CcModel.DcGroup.DcOperationType.Batch:
          return Resources_Verify.Val_Grp_OperationSW_Batch;
        case CcModel.DcGroup.DcOperationType.GroupOnly:
          return Resources_Verify.Val_Grp_OperationSW_Group;
        case CcModel.DcGroup.DcOperationType.Prohibited:
          return Resources_Verify.Val_Grp_OperationSW_Prohibit;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      CcModel.DcGroup.DcViewType val
    )
    {
      switch (val)
      {
        case CcModel.DcGroup.DcViewType.MonitorOuput:
          return Resources_Verify.Val_Grp_ViewSW_Output;
        case CcModel.DcGroup.DcViewType.MonitorInput:
          return Resources_Verify.Val_Grp_ViewSW_Input;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// Zero means the internal device and gets its own text. Other values are cast to Adr and reuse
    /// that overload, so 5 gives 5. A null value fails the zero test, then throws when Value is
    /// read.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.MCpAdr val
    )
    {
      var number = (decimal?)(DiffDetails.absNumber)val;
      if (number == 0M)
        return Resources_Verify.Val_InternalMCp;
      else
        return ToStringEx((DiffDetails.Adr)(decimal?)number.Value);
    }
    /// <summary>
    /// Maps each unit to its resource label. None has its own text, separate from the unknown
    /// fallback.
    /// </summary>
    public static string ToStringEx(
      CcModel.MCpCh.UnitType val
    )
    {
      switch (val)
      {
        case CcModel.MCpCh.UnitType.kWh:
          return Resources_Verify.Val_MCp_Unit_Kwh;
        case CcModel.MCpCh.UnitType.m3:
          return Resources_Verify.Val_MCp_Unit_M3;
        case CcModel.MCpCh.UnitType.mJ:
          return Resources_Verify.Val_MCp_Unit_Mj;
        case CcModel.MCpCh.UnitType.None:
          return Resources_Verify.Val_MCp_Unit_None;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// NoUse has its own label and is not treated as unknown.
    /// </summary>
    public static string ToStringEx(
      CcModel.MCtCh.SensorType val
    )
    {
      switch (val)
      {
        case CcModel.MCtCh.SensorType.Temp:
          return Resources_Verify.Val_MCt_SensorType_Temp;
        case CcModel.MCtCh.SensorType.Humid:
          return Resources_Verify.Val_MCt_SensorType_Humid;
        case CcModel.MCtCh.SensorType.NoUse:
          return Resources_Verify.Val_MCt_SensorType_Nouse;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// Only the two defined members get labels.
    /// </summary>
    public static string ToStringEx(
      ApportionSetting.MeterConnectionList val
    )
    {
      switch (val)
      {
        case ApportionSetting.MeterConnectionList.Use:
          return Resources_Verify.Val_Chg_MeterConnection_Use;
        case ApportionSetting.MeterConnectionList.NotUse:
          return Resources_Verify.Val_Chg_MeterConnection_NotUse;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      ApportionSetting.ACtrlPowerTypeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.ACtrlPowerTypeList.Same:
          return Resources_Verify.Val_Chg_ACtrlPowerType_Same;
        case ApportionSetting.ACtrlPowerTypeList.Separate:
          return Resources_Verify.Val_Chg_ACtrlPowerType_Separate;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// Each of the three modes has its own label.
    /// </summary>
    public static string ToStringEx(
      ApportionSetting.OcModeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.OcModeList.SaveValue:
          return Resources_Verify.Val_Chg_OcMode_SaveValue;
        case ApportionSetting.OcModeList.ThermoOn:
          return Resources_Verify.Val_Chg_OcMode_ThermoOn;
        case ApportionSetting.OcModeList.FanOn:
          return Resources_Verify.Val_Chg_OcMode_FanOn;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      ApportionSetting.OcStandbyModeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.OcStandbyModeList.On:
          return Resources_Verify.Val_Chg_OcStandbyMode_On;
        case ApportionSetting.OcStandbyModeList.Off:
          return Resources_Verify.Val_Chg_OcStandbyMode_Off;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      ApportionSetting.IcModeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.IcModeList.FanOn:
          return Resources_Verify.Val_Chg_IcMode_FanOn;
        case ApportionSetting.IcModeList.Off:
          return Resources_Verify.Val_Chg_IcMode_Off;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      ApportionSetting.IcStandbyModeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.IcStandbyModeList.On:
          return Resources_Verify.Val_Chg_IcStandbyMode_On;
        case ApportionSetting.IcStandbyModeList.Off:
          return Resources_Verify.Val_Chg_IcStandbyMode_Off;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    public static string ToStringEx(
      ApportionSetting.MeterWarningModeList val
    )
    {
      switch (val)
      {
        case ApportionSetting.MeterWarningModeList.On:
          return Resources_Verify.Val_Chg_MeterWarningMode_On;
        case ApportionSetting.MeterWarningModeList.Off:
          return Resources_Verify.Val_Chg_MeterWarningMode_Off;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// This enum is declared on DiffDetails, not in CcModel like the other enums here.
    /// </summary>
    public static string ToStringEx(
      DiffDetails.CoreWeekSeason val
    )
    {
      switch (val)
      {
        case DiffDetails.CoreWeekSeason.Normal:
          return Resources_Verify.Val_Chg_CoreWeekSeason_Normal;
        case DiffDetails.CoreWeekSeason.Seasonal:
          return Resources_Verify.Val_Chg_CoreWeekSeason_Seasonal;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }

    /// <summary>
    /// Each weekday maps to its own resource label.
    /// </summary>
    public static string ToStringEx(
      CcModel.CoreWeekday val
    )
    {
      switch (val)
      {
        case CcModel.CoreWeekday.Sunday:
          return Resources_Verify.Val_Chg_CoreWeekday_Sunday;
        case CcModel.CoreWeekday.Monday:
          return Resources_Verify.Val_Chg_CoreWeekday_Monday;
        case CcModel.CoreWeekday.Tuesday:
          return Resources_Verify.Val_Chg_CoreWeekday_Tuesday;
        case CcModel.CoreWeekday.Wednesday:
          return Resources_Verify.Val_Chg_CoreWeekday_Wednesday;
        case CcModel.CoreWeekday.Thursday:
          return Resources_Verify.Val_Chg_CoreWeekday_Thursday;
        case CcModel.CoreWeekday.Friday:
          return Resources_Verify.Val_Chg_CoreWeekday_Friday;
        case CcModel.CoreWeekday.Saturday:
          return Resources_Verify.Val_Chg_CoreWeekday_Saturday;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }

    /// <summary>
    /// Kind1 through Kind5 map in order to the numbered core time labels.
    /// </summary>
    public static string ToStringEx(
      CcModel.CoreTimeKind val
    )
    {
      switch (val)
      {
        case CcModel.CoreTimeKind.Kind1:
          return Resources_Verify.Val_Chg_CoreTime_1;
        case CcModel.CoreTimeKind.Kind2:
          return Resources_Verify.Val_Chg_CoreTime_2;
        case CcModel.CoreTimeKind.Kind3:
          return Resources_Verify.Val_Chg_CoreTime_3;
        case CcModel.CoreTimeKind.Kind4:
          return Resources_Verify.Val_Chg_CoreTime_4;
        case CcModel.CoreTimeKind.Kind5:
          return Resources_Verify.Val_Chg_CoreTime_5;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
    /// <summary>
    /// Patterns A through E map to the matching year pattern labels.
    /// </summary>
    public static string ToStringEx(
      CcModel.CorePattern val
    )
    {
      switch (val)
      {
        case CcModel.CorePattern.A:
          return Resources_Verify.Val_Chg_CoreYearPattern_A;
        case CcModel.CorePattern.B:
          return Resources_Verify.Val_Chg_CoreYearPattern_B;
        case CcModel.CorePattern.C:
          return Resources_Verify.Val_Chg_CoreYearPattern_C;
        case CcModel.CorePattern.D:
          return Resources_Verify.Val_Chg_CoreYearPattern_D;
        case CcModel.CorePattern.E:
          return Resources_Verify.Val_Chg_CoreYearPattern_E;
        default:
          return Resources_Verify.Val_Unknown;
      }
    }
  }
}
