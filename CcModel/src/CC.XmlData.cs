/*
 * Converts this controller's in-memory settings into XmlParser data objects, with one builder
 * method per settings area: measurement devices, names, interlock control, floor screens, advanced
 * web, mail and charging. Each builder reads one member of this instance (Units, InternalMCp,
 * InterlockCtrl, LCDFloor, WebFloor, Mail or Charge). It maps model values to parser values
 * through the static converter classes imported from Converter, and returns newly created records.
 * The interlock input and output builders share IsEnableInterlockCtrl, so both skip the same
 * controls. They also share convertToXmlAeSubNo, which writes this controller's own ID as sub
 * number 0.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using XmlParser.XML_Measure;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_InterlockControl;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_AdvancedWeb;
using XmlParser.XML_Apportion;

using static CcModel.Converter;

namespace CcModel
{
    /// <summary>
    /// 課金コントローラ クラス(抽象クラス)
    /// </summary>
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region ファイル化メソッド
        #region 計測設定
        #region 計測設定_機器修正(MC)
        /// <summary>
        /// Builds one record per MCt unit in Units, in Units order and keyed by the unit's address.
        /// Only channels 1 and 2 are read, through GetChannel, and they fill the fields ending in 1
        /// and 2 respectively.
        /// </summary>
        internal IEnumerable<XmlData_MeasureMCt> CreateXmlData_MeasureMCts()
        {
            //返却用
            List<XmlParser.XML_Measure.XmlData_MeasureMCt> xmlList = new List<XmlData_MeasureMCt>();
            //対象
            foreach (MCt mct in this.Units.Where(u => u is MCt))
            {
                XmlData_MeasureMCt mc = new XmlData_MeasureMCt(mct.Address);

                MCtCh ch = mct.GetChannel(1);
                // The sensor kind goes through the converter, while the numeric limits are cast to
                // double? so the record can hold them in its nullable fields.
                mc.Sensor1 = MCtSensorValueConverter.toParser(ch.Sensor);
                mc.TopValue1 = (double?)ch.TopValue;
                mc.BottomValue1 = (double?)ch.BottomValue;
                mc.Offset1 = (double?)ch.Offset;
                mc.AlarmHi1 = (double?)ch.AlarmHi;
                mc.AlarmLo1 = (double?)ch.AlarmLo;
                mc.RecovHi1 = (double?)ch.RecovHi;
                mc.RecovLo1 = (double?)ch.RecovLo; ;

                // The same ch variable is reused for channel 2, so the block below repeats the
                // channel-1 copy into the suffix-2 fields.
                ch = mct.GetChannel(2);
                mc.Sensor2 = MCtSensorValueConverter.toParser(ch.Sensor);
                mc.TopValue2 = (double?)ch.TopValue;
                mc.BottomValue2 = (double?)ch.BottomValue;
                mc.Offset2 = (double?)ch.Offset;
                mc.AlarmHi2 = (double?)ch.AlarmHi;
                mc.AlarmLo2 = (double?)ch.AlarmLo;
                mc.RecovHi2 = (double?)ch.RecovHi;
                mc.RecovLo2 = (double?)ch.RecovLo;

                xmlList.Add(mc);
            }

            return xmlList;
        }
        #endregion

        #region 計測設定_機器修正(MCp)
        /// <summary>
        /// Builds one record per MCp unit. Unlike the MCt builder, it walks every channel the unit
        /// has instead of a fixed two, so the number of entries per record follows the unit's
        /// channel count.
        /// </summary>
        internal IEnumerable<XmlData_MeasureMCp> CreateXmlData_MeasureMCps()
        {
            //返却用
            List<XmlData_MeasureMCp> xmlList = new List<XmlData_MeasureMCp>();
            //対象
            foreach (MCp mcp in this.Units.Where(u => u is MCp))
            {
                XmlData_MeasureMCp mc = new XmlData_MeasureMCp(mcp.Address);
                foreach (MCpCh ch in mcp.Channels)
                {
                    // Pulse and unit are keyed by the channel's own No, not by its position in
                    // Channels.
                    mc.SetPulse(ch.No, (double?)ch.Pulse);
                    mc.SetUnit(ch.No, MCpUnitConverter.toParser(ch.Unit));
                }

                xmlList.Add(mc);
            }

            return xmlList;
        }
        #endregion
        #endregion

        #region 計測設定_部屋名称
        /// <summary>
        /// Collects the channel names of every MC unit into a single list object. Each unit gets
        /// one record keyed by its address, and each name is placed at its channel number.
        /// </summary>
        internal XmlData_McNameList CreateXmlData_McNameList()
        {
            XmlData_McNameList xmlList = new XmlData_McNameList();
            foreach (MC mc in this.Units.Where(u => u is MC))
            {
                XmlData_McNameRecord xmlRecord = new XmlData_McNameRecord(mc.Address);
                foreach (McChannel ch in mc.Channels)
                {
                    xmlRecord.SetName(ch.No, ch.Name);
                }
                xmlList.AddRecord(xmlRecord);
            }
            return xmlList;
        }
        #endregion

        #region 計測設定_機器名称
        #region 計測設定_機器名称_自端(MCp)
        /// <summary>
        /// Always returns exactly one record for the built-in pulse channels, even when no internal
        /// MCp exists.
        /// </summary>
        internal XmlData_MeasureSelfMCp CreateXmlData_MeasureSelfMCp()
        {
            XmlData_MeasureSelfMCp xmlRecord = new XmlData_MeasureSelfMCp();
            //初期化
            for (int i = 1; i <= 4; i++)
            {
                xmlRecord.SetPulse(i, null);
                xmlRecord.SetUnit(i, XmlParser.XML_Measure.UnitValues.kWh);
                xmlRecord.SetName(i, string.Empty);
            }
            //内蔵パルスチャンネル設定情報あり
            if (this.InternalMCp.Exist)
            {
                // Channels that exist overwrite the defaults by their No. A channel numbered
                // outside 1 to 4 is still passed to the setters as is.
                foreach (MCpCh ch in this.InternalMCp.MCp.Channels)
                {
                    xmlRecord.SetPulse(ch.No, (double?)ch.Pulse);
                    xmlRecord.SetUnit(ch.No, MCpUnitConverter.toParser(ch.Unit));
                    xmlRecord.SetName(ch.No, ch.Name);
                }
            }
            return xmlRecord;
        }
        #endregion
        #endregion

        #region インターロック制御
        #region インターロック制御_全体動作切替
        internal XmlData_InterlockControl CreateXmlData_InterlockControl()
        {
            // A single flag: IsRunCtrl is mapped to the global mode value, and no per-control data
            // is involved.
            return new XmlData_InterlockControl() { ModeAll = IiControlModeAllConverter.toParser(this.InterlockCtrl.IsRunCtrl)};
        }
        #endregion

        #region インターロック制御_制御(リスト)
        /// <summary>
        /// One record per interlock setting, pairing CtrlNo with the mapped IsActive flag. Unlike
        /// the input and output builders, this list does not filter through IsEnableInterlockCtrl,
        /// so Defrost controls appear here even when DefrostStatus is unavailable.
        /// </summary>
        internal XmlData_InterlockIndexList CreateXmlData_InterlockIndexList()
        {
            XmlData_InterlockIndexList xmlList = new XmlData_InterlockIndexList();
            foreach(InterlockCtrl unit in this.InterlockCtrl.Settings)
            {
                XmlData_InterlockIndexRecord xmlRecord = new XmlData_InterlockIndexRecord(unit.CtrlNo, IiIndexListModeConverter.toParser(unit.IsActive));
                xmlList.AddRecord(xmlRecord);
            }
            return xmlList;
        }
        #endregion

        #region インターロック制御_制御入出力
        #region インターロック制御_入出力_入出力(入力)
        //入力制御対象チェック（ファイル化要素と連系入力制御種別・ファイル化対象能力制限で使用）
        private bool IsEnableInterlockCtrl(InterlockCtrl ilCtrl)
        {
            // Only Defrost inputs are rejected, and only when this controller reports
            // DefrostStatus as unavailable; every other input kind passes. The input and output
            // builders both call this check, so a rejected control is missing from both lists.
            if (ilCtrl.InputKind == CcModel.InterlockCtrl.InputKindList.Defrost && !this.Available_InterlockInputList_DefrostStatus)
                return false;
            return true;
        }
        /// <summary>
        /// Builds one input list per enabled control. The first switch sets the condition field
        /// that matches InputKind, and the second adds equipment records of the type that kind
        /// uses. Because OfType filters the equipment list, entries of any other equipment type are
        /// silently left out.
        /// </summary>
        internal IEnumerable<XmlData_InterlockInputList> CreateXmlData_InterlockInputList()
        {
            List<XmlData_InterlockInputList> xmlList = new List<XmlData_InterlockInputList>();
            foreach (InterlockCtrl unit in this.InterlockCtrl.Settings)
            {
                if (!IsEnableInterlockCtrl(unit)) continue;

                XmlData_InterlockInputList xmlRecord = new XmlData_InterlockInputList(unit.CtrlNo);
                // The record is added to the result before it is filled in. Later assignments
                // change the same object that is already in the list.
                xmlList.Add(xmlRecord);
                switch (unit.InputKind)
                {
                    case CcModel.InterlockCtrl.InputKindList.Drive:
                        xmlRecord.Drive = IiInputListDriveConverter.toParser(unit.InputCond1);
                        break;
                    case CcModel.InterlockCtrl.InputKindList.Mode:
                        xmlRecord.ModeChange = IiInputListModeChangeConverter.toParser(unit.InputCond1);
                        xmlRecord.Mode = IiInputListModeConverter.toParser(unit.InputCond2);
                        break;
                    case CcModel.InterlockCtrl.InputKindList.ErrorSign:
                        xmlRecord.ErrorSign = IiInputListErrorSignConverter.toParser(unit.InputCond1);
                        break;
                    case CcModel.InterlockCtrl.InputKindList.FreeIn:
                        xmlRecord.FreeIn = IiInputListFreeInConverter.toParser(unit.InputCond1);
                        break;
                    case CcModel.InterlockCtrl.InputKindList.Defrost:
                        xmlRecord.DefrostStatus = IiInputListDefrostStatusConverter.toParser(unit.InputCond1);
                        break;
                }
                // Logic is taken from InputCond1 for every control, whatever its InputKind and
                // whether or not a case in the first switch matched.
                xmlRecord.Logic = IiInputListLogicConverter.toParser(unit.InputCond1);
                switch (unit.InputKind)
                {
                    //CCの場合は、子ACのAE番号は「0」になる
                    //現在の連系インターロック制御対象能力には対象装置がないため、子ACに関する設定がやってくることはないが念のためConverterを呼び出して「0」としておく。
                    case CcModel.InterlockCtrl.InputKindList.Drive:
                    // Drive, Mode and ErrorSign share one case. Each group equipment becomes one
                    // record holding its AE sub number and group number.
                    case CcModel.InterlockCtrl.InputKindList.Mode:
                    case CcModel.InterlockCtrl.InputKindList.ErrorSign:
                        foreach (InterlockGroupEquipment eq in unit.InputEquipList.OfType<InterlockGroupEquipment>())
                        {
                            XmlData_InterlockInputRecord input = new XmlData_InterlockInputRecord(convertToXmlAeSubNo(eq.CcNo), eq.GroupNo);
                            xmlRecord.AddRecord(input);
                        }
                        break;
                    case CcModel.InterlockCtrl.InputKindList.FreeIn:
                        // Contact equipment is first grouped by
                        // InterlockContactEquipment.Grouping. Each group becomes one record that
                        // takes CcNo and AddressNo from its first element only and lists the
                        // ContactNo of every member.
                        foreach (var eqList in InterlockContactEquipment.Grouping(unit.InputEquipList.OfType<InterlockContactEquipment>()))
                        {
                            XmlData_InterlockInputRecord input = new XmlData_InterlockInputRecord(convertToXmlAeSubNo(eqList.First().CcNo), eqList.First().AddressNo, eqList.Select(eq => eq.ContactNo));
                            xmlRecord.AddRecord(input);
                        }
                        break;
                    case CcModel.InterlockCtrl.InputKindList.Defrost:
                        foreach (var eq in unit.InputEquipList.OfType<InterlockOutdoorEquipment>())
                        {
                            // Outdoor units use the parameterless constructor followed by the
                            // outdoor initializer. That initializer receives only the sub number
                            // and address, with no group number or contact list.
                            XmlData_InterlockInputRecord input = new XmlData_InterlockInputRecord();
                            input.Initialize_XmlData_InterlockInputRecord_forOutdoor(convertToXmlAeSubNo(eq.CcNo), eq.AddressNo);
                            xmlRecord.AddRecord(input);
                        }
                        break;
                }
            }
            return xmlList;
        }
        #endregion

        #region インターロック制御_入出力_入出力(出力)
        /// <summary>
        /// Mirrors the input builder, with the same filter and one output list per enabled control.
        /// The Group model writes only the operation fields that are set, and the Contact model
        /// writes FreeOut.
        /// </summary>
        internal IEnumerable<XmlData_InterlockOutputList> CreateXmlData_InterlockOutputList()
        {
            List<XmlData_InterlockOutputList> xmlList = new List<XmlData_InterlockOutputList>();
            foreach (InterlockCtrl unit in this.InterlockCtrl.Settings)
            {
                if (!IsEnableInterlockCtrl(unit)) continue;

                XmlData_InterlockOutputList xmlRecord = new XmlData_InterlockOutputList(unit.CtrlNo);
                xmlList.Add(xmlRecord);
                switch (unit.OutputModel)
                {
                    case CcModel.InterlockCtrl.OutputModelList.Group:
                        // Every Group field below is written only when it differs from Nothing or
                        // null, and unset items keep the record's own defaults. For example, a
                        // control with only OutputMode set and every SetTemp null gets only Mode
                        // assigned.
                        if (unit.OutputDrive != CcModel.InterlockCtrl.OutputDriveList.Nothing)
                        {
                            xmlRecord.Drive = IiOutputListDriveConverter.toParser(unit.OutputDrive);
                        }
                        if (unit.OutputMode != CcModel.InterlockCtrl.ModeList.Nothing)
                        {
                            xmlRecord.Mode = IiOutputListModeConverter.toParser(unit.OutputMode);
                        }
                        if (unit.SetTemp != null)
                        {
                            xmlRecord.SetTemp = (double?)unit.SetTemp;
                        }
                        if (unit.SetTemp1 != null)
                        {
                            xmlRecord.SetTemp1 = (double?)unit.SetTemp1;
                        }
                        if (unit.SetTemp2 != null)
                        {
                            xmlRecord.SetTemp2 = (double?)unit.SetTemp2;
                        }
                        if (unit.SetTemp3 != null)
                        {
                            xmlRecord.SetTemp3 = (double?)unit.SetTemp3;
                        }
                        if (unit.SetTemp4 != null)
                        {
                            xmlRecord.SetTemp4 = (double?)unit.SetTemp4;
                        }
                        if (unit.SetTemp5 != null)
                        {
                            xmlRecord.SetTemp5 = (double?)unit.SetTemp5;
                        }
                        if (unit.OutputAirDirection != CcModel.InterlockCtrl.OutputAirDirectionList.Nothing)
                        {
                            xmlRecord.AirDirection = IiOutputListAirDirectionConverter.toParser(unit.OutputAirDirection);
                        }
                        if (unit.OutputFanSpeed != CcModel.InterlockCtrl.OutputFanSpeedList.Nothing)
                        {
                            xmlRecord.FanSpeed = IiOutputListFanSpeedConverter.toParser(unit.OutputFanSpeed);
                        }
                        if (unit.OutputDriveItem != CcModel.InterlockCtrl.OutputOpeStopList.Nothing)
                        {
                            xmlRecord.DriveItem = IiOutputListProhibitItemConverter.toParser(unit.OutputDriveItem);
                        }
                        if (unit.OutputModeItem != CcModel.InterlockCtrl.OutputOpeStopList.Nothing)
                        {
                            xmlRecord.ModeItem = IiOutputListProhibitItemConverter.toParser(unit.OutputModeItem);
                        }
                        if (unit.OutputSetTempItem != CcModel.InterlockCtrl.OutputOpeStopList.Nothing)
                        {
                            xmlRecord.SetTempItem = IiOutputListProhibitItemConverter.toParser(unit.OutputSetTempItem);
                        }
                        break;
                    case CcModel.InterlockCtrl.OutputModelList.Contact:
                        // For the Contact model, FreeOut is written without the Nothing check used
                        // for the Group fields.
                        xmlRecord.FreeOut = IiOutputListFreeOutConverter.toParser(unit.OutputFreeOut);
                        break;
                }
                switch (unit.OutputModel)
                {
                    //CCの場合は、子ACのAE番号は「0」になる
                    case CcModel.InterlockCtrl.OutputModelList.Group:
                        // Only group equipment is read for the Group model. Any contact equipment
                        // in OutputEquipList is ignored by OfType.
                        foreach (InterlockGroupEquipment eq in unit.OutputEquipList.OfType<InterlockGroupEquipment>())
                        {
                            XmlData_InterlockOutputRecord output = new XmlData_InterlockOutputRecord(convertToXmlAeSubNo(eq.CcNo), eq.GroupNo);
                            xmlRecord.AddRecord(output);
                        }
                        break;
                    case CcModel.InterlockCtrl.OutputModelList.Contact:
                        foreach (var eqList in InterlockContactEquipment.Grouping(unit.OutputEquipList.OfType<InterlockContactEquipment>()))
                        {
                            // As with input contacts, CcNo and AddressNo come from the first
                            // member of each group, and every member contributes its ContactNo.
                            XmlData_InterlockOutputRecord output = new XmlData_InterlockOutputRecord(convertToXmlAeSubNo(eqList.First().CcNo), eqList.First().AddressNo, eqList.Select(eq => eq.ContactNo));
                            xmlRecord.AddRecord(output);
                        }
                        break;
                }
            }
            return xmlList;
        }
        //受け渡し用のAE番号に変換
        //CCの場合は、子ACのAE番号は0になる
        private int convertToXmlAeSubNo(CcID id)
        {
            // Only CcSubNo is written, so the CcNo of id never appears in the output. For example,
            // if this.ID is (5,2), id (5,2) gives 0 and id (5,3) gives 3.
            if (this.ID.Equals(id)) return 0; //自AE番号は0
            return id.CcSubNo;
        }
        //CCの場合は、AE番号が0のものは子ACのAE番号を取る
        private CcID convertFromXmlAeSubNo(int aeSubNo)
        {
            // Reverses convertToXmlAeSubNo for ids that share this.CcNo. If this controller is
            // (5,2), an input of 0 gives (5,2) and an input of 3 gives (5,3).
            if (aeSubNo == 0) return new CcID(this.CcNo, this.CcSubNo); 
            return new CcID(this.CcNo, aeSubNo);
        }
        #endregion
        #endregion
        #endregion

        #region フロア画面
        #region フロア画面_デフォルト部屋(グループ制御)
        /// <summary>
        /// Produces one record per layout entry across every LCD floor, carrying the floor number,
        /// AE sub number, group number and position.
        /// </summary>
        internal XmlData_FloorGroupList CreateXmlData_FloorGroupList()
        {
            XmlData_FloorGroupList xmlList = new XmlData_FloorGroupList();
            foreach (FloorLevel floor in this.LCDFloor.Settings)
            {
                foreach (FloorLayout unit in floor.LayoutData)
                {
                    int aeSubNo = unit.CcNo.CcSubNo;
                    //フロア名称登録対象が子ACならばCCのAE番号（本メソッドは「子AC番号が返却されない場合」でしか呼ばれない）なのでダミー値を入れておく。
                    //あまり気持ちよくないがマニュアル目標起動数もフロア名を識別していないときに使っていたので、こうなった。
                    if (this.IsChild)
                    {
                        // On a child controller, every entry's sub number is replaced by 0.
                        // Otherwise the layout's own CcSubNo is used unchanged.
                        aeSubNo = 0;
                    }
                    XmlData_FloorGroupRecord xmlRecord = new XmlData_FloorGroupRecord(floor.FloorNo, aeSubNo, unit.GroupNo, unit.PosX, unit.PosY);
                    xmlList.AddRecord(xmlRecord);
                }
            }
            return xmlList;
        }
        #endregion

        #region フロア画面_フロア画面_部屋(階数)
        internal XmlData_FloorList CreateXmlData_FloorList()
        {
            XmlData_FloorList xmlList = new XmlData_FloorList();
            // One record per LCD floor, with the floor type mapped through the converter together
            // with the level and floor names.
            foreach (FloorLevel floor in this.LCDFloor.Settings)
            {
                XmlData_FloorRecord xmlRecord = new XmlData_FloorRecord(floor.FloorNo, FloorLayoutConverter.toParser(floor.FloorType), floor.LevelName, floor.FloorName);
                xmlList.AddRecord(xmlRecord);
            }
            return xmlList;
        }
        #endregion

        #endregion

        #region 拡張Web
        #region 拡張Web_対象AEリスト
        /// <summary>
        /// One record per managed controller ID, in MngCCList order. An IP is looked up only when
        /// addIp is true and the ID is not this controller. In every other case, including this
        /// controller's own entry, the IP is left as an empty string.
        /// </summary>
        internal XmlData_ControlAEList CreateXmlData_ControlAEList(bool addIp)
        {
            XmlData_ControlAEList xmlList = new XmlData_ControlAEList();
            //HCに保持していない場合は、設定として残っていないので空欄で渡す。
            foreach (var id in this.WebFloor.MngCCList)
            {
                string ip = "";
                if (addIp && !id.Equals(this.ID))
                {
                    try
                    {
                        // If looking up another controller or its address throws, that controller
                        // is written with an empty IP. The record count therefore matches
                        // MngCCList.
                        ip = this.GetCc(id).GetConnectionIpAddr().ToString();
                    }
                    catch (Exception)
                    {
                        //無視する
                        ip = "";
                    }
                }

                // Both CcNo and CcSubNo are written as stored, with none of the 0 substitution
                // used by the interlock builders.
                var record = new XmlData_ControlAERecord(id.CcNo, id.CcSubNo, ip);
                xmlList.AddRecord(record);
            }
            return xmlList;
        }
        #endregion

        #region 拡張Web_フロア画面_デフォルト部屋(グループ制御)
        /// <summary>
        /// Follows the same shape as the LCD floor group list but reads WebFloor. It writes CcNo
        /// and CcSubNo unchanged and applies no IsChild override.
        /// </summary>
        internal XmlData_AdvancedWebFloorGroupList CreateXmlData_AdvancedWebFloorGroupList()
        {
            XmlData_AdvancedWebFloorGroupList xmlList = new XmlData_AdvancedWebFloorGroupList();
            foreach (FloorLevel floor in this.WebFloor.Settings)
            {
                foreach (FloorLayout unit in floor.LayoutData)
                {
                    XmlData_AdvancedWebFloorGroupRecord xmlRecord = new XmlData_AdvancedWebFloorGroupRecord(floor.FloorNo, unit.CcNo.CcNo, unit.CcNo.CcSubNo, unit.GroupNo, unit.PosX, unit.PosY);
                    xmlList.AddRecord(xmlRecord);
                }
            }
            return xmlList;
        }
        #endregion

        #region 拡張Web_フロア画面_フロア画面_部屋(階数)
        /// <summary>
        /// One record per web floor. Unlike the LCD floor list, no floor type is written, only the
        /// number and names.
        /// </summary>
        internal XmlData_AdvancedWebFloorList CreateXmlData_AdvancedWebFloorList()
        {
            XmlData_AdvancedWebFloorList xmlList = new XmlData_AdvancedWebFloorList();
            foreach (FloorLevel floor in this.WebFloor.Settings)
            {
                XmlData_AdvancedWebFloorRecord xmlRecord = new XmlData_AdvancedWebFloorRecord(floor.FloorNo, floor.LevelName, floor.FloorName);
                xmlList.AddRecord(xmlRecord);
            }
            return xmlList;
        }
        #endregion
        #endregion

        #region メール設定
        #region メール設定_宛先
        /// <summary>
        /// Flattens the addresses of every mail type into one list. A record carries only the
        /// address, so the type it came from is not in it, and an address listed under two types
        /// produces two records.
        /// </summary>
        internal XmlData_MailRouteList CreateXmlData_MailRouteList()
        {
            XmlData_MailRouteList xmlList = new XmlData_MailRouteList();
            foreach (MailTypeSetting type in this.Mail.Settings)
            {
                foreach (string address in type.SendMailAddress)
                {
                    XmlData_MailRouteRecord xmlRecord = new XmlData_MailRouteRecord();
                    xmlRecord.SendAddress = address;
                    xmlList.AddRecord(xmlRecord);
                }
            }
            return xmlList;
        }
        #endregion

        #region メール設定_件名
        /// <summary>
        /// One title record per mail type, keyed by the mapped type, with the title copied
        /// unchanged.
        /// </summary>
        internal XmlData_MailTitleList CreateXmlData_MailTitleList()
        {
            XmlData_MailTitleList xmlList = new XmlData_MailTitleList();
            foreach (MailTypeSetting type in this.Mail.Settings)
            {
                XmlData_MailTitleRecord xmlRecord = new XmlData_MailTitleRecord(MailTypeConverter.toParser(type.Type));
                xmlRecord.Title = type.MailTitle;
                xmlList.AddRecord(xmlRecord);
            }
            return xmlList;
        }
        #endregion
        #endregion

        #region 課金設定
        #region 課金設定_電力量按分
        /// <summary>
        /// Copies the apportion settings into a single record, mapping each mode through its own
        /// converter.
        /// </summary>
        internal XmlData_Apportion CreateXmlData_Apportion()
        {
            XmlData_Apportion xmlRecord = new XmlData_Apportion();
            ApportionSetting apportion = this.Charge.ApportionSetting;

            //週間電力量計
            xmlRecord.MeterConnection = MeterConnectionConverter.toParser(apportion.MeterConnection);

            //出力信号
            xmlRecord.ACtrlPowerType = ACtrlPowerTypeConverter.toParser(apportion.ACtrlPowerType);

            //按分モード：運転中
            xmlRecord.OcMode = OcModeConverter.toParser(apportion.OcMode);
            xmlRecord.AocMode = AocModeConverter.toParser(apportion.AocMode);

            //按分モード：待機中
            xmlRecord.OcStandbyMode = OcStandbyModeConverter.toParser(apportion.OcStandbyMode);

            //按分モード：非課金中
            xmlRecord.IcMode = IcModeConverter.toParser(apportion.IcMode);
            xmlRecord.IcStandbyMode = IcStandbyModeConverter.toParser(apportion.IcStandbyMode);
            
            //メーター警報検出／初期化（@since 2017/02/03リリース対象：ISツールver1.1)
            if (ISToolVersion_xml >= 1.1)
            {
                // The meter warning fields are written only when ISToolVersion_xml is at least
                // 1.1. Below that version they keep whatever default the record has.
                xmlRecord.WarnMeterCount = WarnMeterCountConverter.toParser(apportion.MeterWarningMode);
                xmlRecord.WarnMeterCountDayNum = apportion.MeterWarningCount;
            }
            return xmlRecord;
        }
        #endregion

        #region 課金設定_WCore季節区分
        /// <summary>
        /// Returns one record holding only the W-core season dates.
        /// </summary>
        internal XmlData_AccountMaster CreateXmlData_WCoreSeason()
        {
            XmlData_AccountMaster xmlRecord = new XmlData_AccountMaster();
            //項目初期化
            xmlRecord.WCoreSeasonStartMonth = null;
            xmlRecord.WCoreSeasonStartDay = null;
            xmlRecord.WCoreSeasonEndMonth = null;
            xmlRecord.WCoreSeasonEndDay = null;

            if(this.Charge.CoreSetting.WeekSetting.EnableSeasonalPeriod)
            {
                xmlRecord.WCoreSeasonStartMonth = this.Charge.CoreSetting.WeekSetting.StartMonth;
                xmlRecord.WCoreSeasonStartDay = this.Charge.CoreSetting.WeekSetting.StartDay;
                xmlRecord.WCoreSeasonEndMonth = this.Charge.CoreSetting.WeekSetting.EndMonth;
                xmlRecord.WCoreSeasonEndDay = this.Charge.CoreSetting.WeekSetting.EndDay;
            }

            return xmlRecord;
        }
        #endregion

        #region 課金設定_WCore除外区分
        /// <summary>
        /// Enum.GetValues returns the CoreWeekday values sorted by their underlying number. The
        /// result therefore holds one normal-period list per weekday followed by one
        /// seasonal-period list per weekday. With N weekdays that makes 2N lists, normal period
        /// first.
        /// </summary>
        internal IEnumerable<XmlData_WCoreTimeMasterList> createXmlData_WCoreTimeMasterList()
        {
            //出力する
            List<XmlData_WCoreTimeMasterList> wCoreList = new List<XmlData_WCoreTimeMasterList>();

            //通常期間
            foreach (CoreWeekday wday in Enum.GetValues(typeof(CoreWeekday)))
            {
                //曜日の設定
                var coreTimeSetting = this.Charge.CoreSetting.WeekSetting.NormalCoreTimeSetting[wday];

                //出力する
                XmlData_WCoreTimeMasterList wCore = new XmlData_WCoreTimeMasterList(WCoreSeasonValues.NormalPeriod, WCoreWIndexConverter.toParser(wday));
                // The weekday's spans become the list's records through the helper below, which
                // numbers them within that weekday only.
                wCore.AddRecords(createXmlData_WCoreTimeMasterRecords(coreTimeSetting));

                //出力する
                wCoreList.Add(wCore);
            }

            //季節設定期間
            foreach (CoreWeekday wday in Enum.GetValues(typeof(CoreWeekday)))
            {
                //曜日の設定
                var coreTimeSetting = this.Charge.CoreSetting.WeekSetting.SeasonalCoreTimeSetting[wday];

                //出力する
                XmlData_WCoreTimeMasterList wCore = new XmlData_WCoreTimeMasterList(WCoreSeasonValues.SeasonalPeriod, WCoreWIndexConverter.toParser(wday));
                // Seasonal lists are built from SeasonalCoreTimeSetting even when the seasonal
                // period is disabled in CreateXmlData_WCoreSeason.
                wCore.AddRecords(createXmlData_WCoreTimeMasterRecords(coreTimeSetting));

                //出力する
                wCoreList.Add(wCore);
            }
            return wCoreList;
        }
        /// <summary>
        /// Turns one weekday's spans into records numbered in Settings order. Empty Settings gives
        /// an empty list.
        /// </summary>
        internal IEnumerable<XmlData_WCoreTimeMasterRecord> createXmlData_WCoreTimeMasterRecords(CoreTimeMasterSetting coreTimeSetting)
        {
            //作成済みのWCoreTimeMasterRecord
            List<XmlData_WCoreTimeMasterRecord> xmlList = new List<XmlData_WCoreTimeMasterRecord>();

            //インデックス
            int index = 1;

            foreach (CoreTimeSpan coreTime in coreTimeSetting.Settings)
            {
                // The span's kind is mapped through the converter, while the start and end hours
                // and minutes are copied unchanged.
                XmlData_WCoreTimeMasterRecord xmlRecord = new XmlData_WCoreTimeMasterRecord(index, CoreTimeKindConverter.toParser(coreTime.CoreKind), coreTime.StartHour, coreTime.StartMinute, coreTime.EndHour, coreTime.EndMinute);
                xmlList.Add(xmlRecord);

                //インデックス加算
                index++;
            }
            return xmlList;
        }
        #endregion
        #endregion
        #endregion
    }
}
