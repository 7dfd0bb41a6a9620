/*
 * Loads XML strings received from the central controller into this CC's model: interlock output
 * settings, LCD and web floor counts, layouts and names, the managed-controller list, mail routes
 * and titles, refrigerant-system apportion data and ACP apportion figures. Each public loader
 * works in the same order: it parses with an XMLParser, stores the raw string and parsed result in
 * RecvXml, and only then applies the values. Any record whose property reads throw is skipped by
 * itself. Lists keyed by AeSubNo are routed through GetSystemCc to private per-CC loaders. Several
 * loaders walk records in reverse so that, for duplicates, the earliest record is applied last and
 * wins.
 */
using System;
using System.Linq;
using System.Collections;
using System.Collections.Generic;

using static CcModel.Converter;

using XmlParser;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_Measure;
using XmlParser.XML_InterlockControl;
using XmlParser.XML_Apportion;
using XmlParser.XML_AdvancedWeb;

namespace CcModel
{
    #region CCコントロールセンタークラス ---
    /// <summary>CCコントロールセンタークラス</summary>
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region ■ 集中コントローラ問合せ・コマンド設定 ---
        #region インターロック ---
        /// <summary>インターロック XMLデータ解析（IO機器リスト）</summary>
        /// <param name="ilCtrl">ilCtrl</param>
        /// <param name="list">list</param>
        private bool loadXml_IlOutputList(InterlockCtrl ilCtrl, XmlData_InterlockOutputList list)
        {
            #region 出力リレー
            // 運転入切条件
            if (list.Exists_Drive) ilCtrl.OutputDrive = IiOutputListDriveConverter.toModel(list.Drive);

            // 冷暖入切条件
            if (list.Exists_Mode) ilCtrl.OutputMode = IiOutputListModeConverter.toModel(list.Mode);

            // 設定温度
            if (list.Exists_SetTemp) ilCtrl.SetTemp = (decimal?)list.SetTemp;
            // Each numbered set temperature is copied only when its Exists flag is true; an absent
            // one keeps whatever value ilCtrl already held.
            if (list.Exists_SetTemp1) ilCtrl.SetTemp1 = (decimal?)list.SetTemp1;
            if (list.Exists_SetTemp2) ilCtrl.SetTemp2 = (decimal?)list.SetTemp2;
            if (list.Exists_SetTemp3) ilCtrl.SetTemp3 = (decimal?)list.SetTemp3;
            if (list.Exists_SetTemp4) ilCtrl.SetTemp4 = (decimal?)list.SetTemp4;
            if (list.Exists_SetTemp5) ilCtrl.SetTemp5 = (decimal?)list.SetTemp5;

            // 風向入切条件
            if (list.Exists_AirDirection) ilCtrl.OutputAirDirection = IiOutputListAirDirectionConverter.toModel(list.AirDirection);

            // 風速入切条件
            if (list.Exists_FanSpeed) ilCtrl.OutputFanSpeed = IiOutputListFanSpeedConverter.toModel(list.FanSpeed);

            // 運転入切禁止項目
            if (list.Exists_DriveItem) ilCtrl.OutputDriveItem = IiOutputListProhibitItemConverter.toModel(list.DriveItem);

            // 冷暖入切禁止項目
            if (list.Exists_ModeItem) ilCtrl.OutputModeItem = IiOutputListProhibitItemConverter.toModel(list.ModeItem);

            // 温度入切禁止項目
            if (list.Exists_SetTempItem) ilCtrl.OutputSetTempItem = IiOutputListProhibitItemConverter.toModel(list.SetTempItem);
            #endregion

            #region 回路設定
            // ExistsSetting runs after the relay assignments above, so it sees this list's values.
            // When it is true the output circuit is Group; otherwise FreeOut switches it to
            // Contact only if present, and with no FreeOut OutputModel is left as it was.
            if (ilCtrl.ExistsSetting())
            {
                // 出力回路：グループ設定を許可
                ilCtrl.OutputModel = CcModel.InterlockCtrl.OutputModelList.Group;
            }
            else
            {
                // その他（一括設定、未設定）
                if (list.Exists_FreeOut)
                {
                    // 接点出力機器の種類：あり
                    ilCtrl.OutputFreeOut = IiOutputListFreeOutConverter.toModel(list.FreeOut);

                    // 出力回路を変更：接点
                    ilCtrl.OutputModel = CcModel.InterlockCtrl.OutputModelList.Contact;
                }
            }
            #endregion

            // ExistsSetting is evaluated again after the circuit step, so the caller gets the
            // state that includes any FreeOut/Contact change.
            return ilCtrl.ExistsSetting();
        }
        #endregion

        #region 広域位置管理 ---

        #region AdvancedWeb 電子棟データ（電子棟階数） ---
        /// <summary>XMLデータ解析（電子棟階数データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_AdvancedWebFloorNum(string xmlString)
        {
            #region XML解析
            // XML解析
            XMLParser_AdvancedWeb p = new XMLParser_AdvancedWeb();
            // There is no handler around parsing, so a parse exception reaches the caller before
            // RecvXml is updated.
            p.LoadXml(xmlString);
            // XMLから値を取得
            XmlData_AdvancedWeb data = p.GetData_AdvancedWeb();
            #endregion

            #region 履歴に保存
            // History is stored before the model is touched, so the raw XML is kept even when
            // applying it fails.
            RecvXml.AdvancedWebFloorNum.Set(xmlString, data);
            #endregion

            #region 製品情報に反映
            try
            {
                // Any exception from reading FloorNum or from initialising is swallowed, so this
                // method returns normally on a bad floor count. LoadXml_AdvancedWebFloorList and
                // LoadXml_AdvancedWebFloorGroupList only affect floors that WebFloor.Get can find.
                WebFloor.InitAllSettings(data.FloorNum);
            }
            catch (Exception) { }
            #endregion
        }
        #endregion

        #region フロアグループ情報 ---
        /// <summary>xmlデータ解析（フロアグループ情報データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_FloorGroupList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_ControlGroup p = new XMLParser_ControlGroup();
            // Parsing exceptions are not caught and propagate before history is saved.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_FloorGroupList> datas = p.GetData_FloorGroupList();
            #endregion

            #region 履歴に保存
            RecvXml.FloorGroupList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result leaves the existing LCD layout untouched. Only the first list is
            // used; any further lists are kept in history but not applied.
            if (datas.Count() == 0) return;

            ListDataIfBase<XmlData_FloorGroupRecord> tmp_list = datas.First();

            // Each record is validated on its own, and a failing record only skips itself. Records
            // are applied in document order, so with duplicates the earlier one takes the slot.
            foreach (XmlData_FloorGroupRecord record in tmp_list.Records)
            {
                int floor, aeSubNo, group, posX, posY;
                // The record's property getters may throw. Such a record is dropped before any
                // lookup is made.
                try
                {
                    floor = record.Floor;
                    aeSubNo = record.AeSubNo;
                    // For a child controller the record's sub number is ignored and replaced with
                    // this CC's CcSubNo, so every record resolves to this CC's own system.
                    if (IsChild)
                    {
                        // 配下AEの子系統は自分と同じサブ番号固定
                        aeSubNo = CcSubNo;
                    }
                    group = record.Group;
                    posX = record.FloorX;
                    posY = record.FloorY;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // 入力された値が正しい値かチェック
                FloorLevel target_floor_level = LCDFloor.Get(floor);
                // The floor number must already exist in LCDFloor. Floors are created by
                // LoadXml_FloorList, so that should be loaded first.
                if (target_floor_level == null) continue;

                // GetSystemCc maps the sub number to a controller; an unknown sub number skips the
                // record.
                CC cc = GetSystemCc(aeSubNo);
                if (cc == null) continue;

                // The group number must exist in that controller's groups.
                Group target_group = cc.Group.Get(group);
                // After this check, a group already placed on any LCD floor is skipped, so only
                // its first placement counts. The rectangle containing posX, posY is then limited
                // to LCDFLOOR_AREA_GROUPNUM_MAX groups: if the area already holds that many, the
                // record is dropped.
                if (target_group == null) continue;

                // 集中コン初のフロア配置の場合
                if (LCDFloor.FindFloorByGroupNo(cc.ID, target_group.GroupNo) != null) continue;

                // 一つのエリアあたり最大グループ数まで
                if (target_floor_level.GetAreaGroups(FloorLevel.GetAreaRectangle(posX, posY)).Count() >= FloorLevel.LCDFLOOR_AREA_GROUPNUM_MAX) continue;

                // 値をセットし直す
                target_floor_level.SetFloorLayout(cc.ID, target_group.GroupNo, posX, posY);
            }
            #endregion
        }
        #endregion

        #region AdvancedWeb フロアグループ情報 ---
        /// <summary>xmlデータ解析(Advancedweb用フロアグループ情報データ)</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_AdvancedWebFloorGroupList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_AdvancedWeb p = new XMLParser_AdvancedWeb();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_AdvancedWebFloorGroupList> datas = p.GetData_AdvancedWebFloorGroupList();
            #endregion

            #region 履歴に保存
            RecvXml.AdvancedWebFloorGroupList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result leaves the web layout as it was. Only the first list is applied.
            if (datas.Count() == 0) return;

            ListDataIfBase<XmlData_AdvancedWebFloorGroupRecord> tmp_list = datas.First();

            // This is the web counterpart of LoadXml_FloorGroupList, with three differences: the
            // controller is found by the full CcID with GetCc rather than by sub number, there is
            // no child override, and capacity is counted per floor instead of per area.
            foreach (XmlData_AdvancedWebFloorGroupRecord record in tmp_list.Records)
            {
                int floor, group, posX, posY;
                CcID ccID;
                // A record is dropped if any property read or the CcID construction throws.
                try
                {
                    floor = record.Floor;
                    ccID = new CcID(record.AeNo, record.AeSubNo);
                    group = record.Group;
                    posX = record.FloorX;
                    posY = record.FloorY;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // 入力された値が正しい値かチェック
                FloorLevel target_floor_level = WebFloor.Get(floor);
                // The floor must already exist in WebFloor, normally after
                // LoadXml_AdvancedWebFloorNum has run.
                if (target_floor_level == null) continue;

                // GetCc resolves the AeNo/AeSubNo pair; an unknown controller skips the record.
                CC cc = GetCc(ccID);
                if (cc == null) continue;

                Group target_group = cc.Group.Get(group);
                // Next, a group already on any web floor is skipped. A floor whose LayoutData
                // already has FLOOR_GROUPNUM_MAX entries takes no more, whatever the position.
                if (target_group == null) continue;

                // 集中コン初のフロア配置の場合
                if (WebFloor.FindFloorByGroupNo(cc.ID, target_group.GroupNo) != null) continue;

                // 配置数が最大数以上の場合、次へ。
                if (target_floor_level.LayoutData.Count >= FloorLevel.FLOOR_GROUPNUM_MAX) continue;

                // 値をセットし直す
                target_floor_level.SetFloorLayout(cc.ID, target_group.GroupNo, posX, posY);
            }
            #endregion
        }
        #endregion

        #region フロア情報 ---
        /// <summary>XMLデータ解析（フロア情報データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_FloorList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_ControlGroup p = new XMLParser_ControlGroup();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_FloorList> datas = p.GetData_FloorList();
            #endregion

            #region 履歴に保存
            RecvXml.FloorList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result returns before LCDFloor is reinitialised, so the previous floors
            // stay.
            if (Enumerable.Count(datas) == 0) return;

            ListDataIfBase<XmlData_FloorRecord> tmp_list = Enumerable.First(datas);

            // This collects the records that read cleanly. Both the floor count and the name
            // assignment use only these records.
            List<XmlData_FloorRecord> published_floors = new List<XmlData_FloorRecord>();

            foreach (XmlData_FloorRecord record in tmp_list.Records)
            {
                // The four reads only test that the getters and the FloorType cast succeed; the
                // locals are discarded. A record is kept only if all four succeed.
                try
                {
                    int floor = record.Floor;
                    string floorName1 = record.FloorName1;
                    string floorName2 = record.FloorName2;
                    int floortType = (int)record.FloorType;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                published_floors.Add(record);
            }

            // With no valid record the method returns before LCDFloor is reset.
            if (published_floors.Count == 0) return;

            // The floor type comes from the first valid record only and is applied to every floor
            // below. A different FloorType on later records is ignored.
            FloorLevel.FloorTypeList floortype = FloorLayoutConverter.toModel(Enumerable.First(published_floors).FloorType);
            // The highest valid floor number is passed as the count. For example, records for
            // floors 1 and 3 give InitAllSettings(3), and no names are assigned to floor 2 because
            // no record matches it.
            LCDFloor.InitAllSettings(Enumerable.Max(published_floors, r => r.Floor));

            foreach (FloorLevel modelLCDFloor in LCDFloor.Settings)
            {
                // FirstOrDefault takes the first record with a matching floor, so with duplicate
                // floor numbers the earliest record's names win.
                XmlData_FloorRecord record = Enumerable.FirstOrDefault(published_floors, r => r.Floor.Equals(modelLCDFloor.FloorNo));
                if (record != null)
                {
                    modelLCDFloor.LevelName = record.FloorName1;
                    modelLCDFloor.FloorName = record.FloorName2;
                }

                // This runs for every floor, including those without a record.
                modelLCDFloor.FloorType = floortype;
            }
            #endregion
        }
        #endregion

        #region AdvancedWeb フロア情報 ---
        /// <summary>XMLデータ解析（フロア情報データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_AdvancedWebFloorList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_AdvancedWeb p = new XMLParser_AdvancedWeb();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_AdvancedWebFloorList> datas = p.GetData_AdvancedWebFloorList();
            #endregion

            #region 履歴に保存
            RecvXml.AdvancedWebFloorList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result leaves all web floor names unchanged. Only the first list is used.
            if (datas.Count() == 0) return;

            // 詳細設定を逆順にすることで、
            // 重複データがある時は、初めのデータ反映を最終データで上書きする。
            foreach (XmlData_AdvancedWebFloorRecord record in datas.First().Records.Reverse())
            {
                int floor;
                string floorName1, floorName2;

                // A record whose floor or name reads throw is skipped.
                try
                {
                    floor = record.Floor;
                    floorName1 = record.FloorName1;
                    floorName2 = record.FloorName2;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // 入力された値が正しい値かチェック
                FloorLevel target_floor_level = WebFloor.Get(floor);
                // The floor count is never changed here, so only floors already in WebFloor get
                // names. Loading the floor count first is needed for names to take effect.
                if (target_floor_level == null) continue;

                // Because the loop runs in reverse, the earliest record for a floor is written
                // last and keeps its names. For example, records A then B for floor 2 leave A's
                // names.
                target_floor_level.LevelName = floorName1;
                target_floor_level.FloorName = floorName2;
            }
            #endregion
        }
        #endregion
        #endregion

        #region 配下管理コントローラ地図管理 ---
        /// <summary>XMLデータ解析（配下管理コントローラ設定データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_ControlAEList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_AdvancedWeb p = new XMLParser_AdvancedWeb();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_ControlAEList> datas = p.GetData_ControlAEList();
            #endregion

            #region 履歴に保存
            RecvXml.ControlAEList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result returns before the clear, so the previous managed list survives.
            if (datas.Count() == 0)
                return;

            // The list is cleared before the loop, so the records replace the managed set rather
            // than merging with it.
            WebFloor.MngCCList.Clear();

            // Only the first list's records are used.
            ListDataIfBase<XmlData_ControlAERecord> tmp_list = datas.First();

            foreach (XmlData_ControlAERecord record in tmp_list.Records)
            {
                // 配下管理CCオブジエクトの取得
                CcID tmp_mngcc;

                try
                {
                    // Building the CcID reads both properties; a failure drops only this record.
                    tmp_mngcc = new CcID(record.AeNo, record.AeSubNo);
                }
                catch (Exception)
                {
                    continue;
                }

                // Only controllers that GetCc can resolve are added, so IDs for unknown
                // controllers never enter MngCCList.
                CC tmp_cc = GetCc(tmp_mngcc);
                if (tmp_cc == null) continue;

                // 配下管理CCに挿入
                WebFloor.MngCCList.Add(tmp_cc.ID);
            }
            #endregion
        }

        #endregion

        #region Mail ---
        /// <summary>xmlデータ解析（メール通報送信先データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_MailRouteList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_Measure p = new XMLParser_Measure();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_MailRouteList> datas = p.GetData_MailRouteList();
            #endregion

            #region 履歴に保存
            RecvXml.MailRouteList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // Unlike the other loaders, every list is processed, and existing addresses are not
            // cleared: each call adds to what Mail already holds.
            foreach (XmlData_MailRouteList list in datas)
            {
                // This outer handler covers the type conversion, Mail.Get/Add and
                // AddSendMailAddress. A throw from any of them abandons the rest of that list's
                // records and moves on to the next list.
                try
                {
                    // The list's Type selects which MailTypeSetting all of its records feed.
                    MailSetting.TypeList type = MailTypeConverter.toModel(list.Type);
                    foreach (XmlData_MailRouteRecord record in list.Records)
                    {
                        string sendAddress = "";
                        // A failing SendAddress read skips only this record.
                        try
                        {
                            sendAddress = record.SendAddress;
                        }
                        catch (Exception)
                        {
                            // エラー発生時、対象データを捨てて次へ
                            continue;
                        }

                        // Empty addresses are ignored. A null value would throw at Equals, and the
                        // outer handler would end this list.
                        if (!sendAddress.Equals(""))
                        {
                            // The setting for the type is created the first time an address for
                            // that type appears, so types without addresses get no entry here.
                            MailTypeSetting tmp_mail = Mail.Get(type);
                            if (tmp_mail == null)
                            {
                                tmp_mail = Mail.Add(type);
                            }

                            tmp_mail.AddSendMailAddress(sendAddress);
                        }
                    }
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }
            }
            #endregion
        }

        /// <summary>xmlデータ解析（メールタイトルデータ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_MailTitleList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_Measure p = new XMLParser_Measure();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_MailTitleList> datas = p.GetData_MailTitleList();
            #endregion

            #region 履歴に保存
            RecvXml.MailTitleList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // An empty result leaves the titles unchanged. Only the first list is applied.
            if (Enumerable.Count(datas) == 0) return;

            ListDataIfBase<XmlData_MailTitleRecord> tmp_list = Enumerable.First(datas);

            // 詳細設定を逆順にすることで、
            // 重複データがある時は、初めのデータ反映を最終データで上書きする。
            foreach (XmlData_MailTitleRecord record in tmp_list.Records.Reverse())
            {
                // Each record is handled in its own try, so an unknown type or a failing Title
                // read skips just that record.
                try
                {
                    MailSetting.TypeList type = MailTypeConverter.toModel(record.Type);
                    // The MailTypeSetting for the type is created on demand, as in
                    // LoadXml_MailRouteList.
                    MailTypeSetting tmp_mail = Mail.Get(type);
                    if (tmp_mail == null)
                    {
                        tmp_mail = Mail.Add(type);
                    }

                    // Because the records run in reverse, the earliest record for a type is
                    // written last and its title remains.
                    tmp_mail.MailTitle = record.Title;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }
            }
            #endregion
        }

        /// <summary>xmlデータ解析（メール加工設定データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_MailRouter(string xmlString) { loadMailRouter(xmlString); }
        #endregion

        #region Alarm ---
        /// <summary>xmlデータ解析（警報送信先データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_AlarmRouteList(string xmlString) { loadAlarmRouteList(xmlString); }
        /// <summary>xmlデータ解析（警報コードデータ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_AlarmCodeList(string xmlString) { loadAlarmCodeList(xmlString); }
        #endregion

        #region PLC ---
        /// <summary>xmlデータ解析（機器接続データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_PLCList(string xmlString) { loadPLCList(xmlString); }
        #endregion

        #region Apportion ---

        #region 配賦基準冷媒系統 ---
        /// <summary>xmlデータ解析（配賦基準冷媒系統データ）</summary>
        /// <param name="xmlString">xmlString</param>
        /// <param name="isSendXML">メッセージ通信でXMLを正規化する</param>
        public void LoadXml_ApportionRefSystemList(string xmlString, bool isSendXML = true)
        {
            // For an EW50 controller, when isSendXML is true the string is handed to
            // LoadXml_RefSystemList, its out result is discarded, and the method returns. In that
            // case nothing is stored in ApportionRefSystemList history. Every other case parses it
            // as apportion data.
            if (this.Kind == CcKind.EW50)
            {
                if (isSendXML)
                {
                    LoadXml_RefSystemList(xmlString, out IEnumerable<int> _);
                    return;
                }
            }

            #region XML解析
            // xmlデータ解析
            XMLParser_Apportion p = new XMLParser_Apportion();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_ApportionRefSystemList> datas = p.GetData_ApportionRefSystemList();
            #endregion

            #region 履歴に保存
            RecvXml.ApportionRefSystemList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // Every list is applied. Each list names a sub number whose controller receives that
            // list's records.
            foreach (XmlData_ApportionRefSystemList list in datas)
            {
                int aeSubNo;

                try
                {
                    // A failing AeSubNo read skips the whole list.
                    aeSubNo = list.AeSubNo;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // Lists for sub numbers that GetSystemCc cannot resolve are ignored.
                CC cc = GetSystemCc(aeSubNo);
                if (cc != null)
                {
                    cc.loadXmlData_ApportionRefSystemList(list.Records);
                }
            }
            #endregion
        }

        /// <summary>XMLデータ解析（配賦基準冷媒系統データ）</summary>
        /// <param name="datas">datas</param>
        private void loadXmlData_ApportionRefSystemList(IEnumerable<XmlData_ApportionRefSystemRecord> datas)
        {
            // Builds refrigerant systems on this controller from records. AIC records become
            // standalone AIC systems. Other records attach an outdoor unit (OS), pump unit (PU) or
            // indoor unit (IC) to the system of the outdoor unit at ocAddress, creating missing
            // units on the way. A continue inside the switch below skips to the next record.
            foreach (XmlData_ApportionRefSystemRecord record in datas)
            {
                int ocAddress, address;
                ApportionRefSystemModelValues model;

                try
                {
                    // A record whose address or model read throws is skipped.
                    ocAddress = record.OcAddress;
                    address = record.Address;
                    model = record.Model;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // An AIC record needs an indoor address that is not yet a refrigerant system and a
                // unit already registered there; otherwise nothing is created.
                if (model == ApportionRefSystemModelValues.AIC)
                {
                    // 冷媒系統AICの挿入
                    if (Unit.IsIndoorAddress(address) && RefSystem.Get(address) == null)
                    {
                        Unit tmp_aic = Units[address];
                        if (tmp_aic != null)
                        {
                            // A unit that is neither AIC nor Unknown is left alone. An Unknown
                            // unit is converted only if it belongs to a unit group.
                            if (!(tmp_aic is AIC))
                            {
                                if (!(tmp_aic is Unknown))
                                {
                                    continue;
                                }
                                Group tmp_group = Group.FindUnitgroupByAddress(address);
                                // モデルがグループに未配置のUnknownモデルの場合、冷媒系統を生成しない
                                if (tmp_group == null) continue;
                                // The Unknown unit is skipped when any indoor unit of its group
                                // already sits in a non-ACtrl refrigerant system.
                                if (((UnitGroup)tmp_group).IndoorUnits.Any(u => RefSystem.Settings.Any(rf => (!(rf is RefSystemACtrl) && rf.Ics.Any(ic => ic.Address == u.Address)))))
                                {
                                    continue;
                                }
                                Group.GroupTypeList type = tmp_group.GroupType;
                                // Conversion also requires the group type to be AIC or Unknown;
                                // after that the unit is replaced by an AIC model at the same
                                // address.
                                if (type != CcModel.Group.GroupTypeList.AIC && type != CcModel.Group.GroupTypeList.Unknown)
                                {
                                    continue;
                                }
                                // 室内機モデルが未登録かつ、グループタイプがAICタイプの場合にAICモデルを生成して登録
                                tmp_aic = Units.AddOrConvertTo(typeof(AIC), address);
                            }
                            // グループが登録されていればグループアドレスでの冷媒系統生成を許可
                            RefSystem.Add((AIC)tmp_aic);
                        }
                    }
                }
                else if (Unit.IsOutdoorAddress(ocAddress))
                {
                    // The record applies only if the outdoor unit is in no system yet or is the
                    // parent of its system. The unit at address must also belong to no system.
                    RefSystem ref_sys = RefSystem.FindByUnitAddress(ocAddress);
                    if (ref_sys == null || ref_sys.ParentUnit.Address == ocAddress)
                    {
                        if (RefSystem.FindByUnitAddress(address) == null)
                        {
                            Unit ic = null;
                            switch (model)
                            {
                                // OS adds a further outdoor unit, creating an OC if the address is
                                // empty. A non-outdoor address skips the record.
                                case ApportionRefSystemModelValues.OS:
                                    // 室外機登録
                                    if (!Unit.IsOutdoorAddress(address)) continue;
                                    ic = Units[address];
                                    if (ic == null)
                                        ic = Units.Add(typeof(OC), address);
                                    break;

                                // PU is taken only when Available_ApportionRefSystem_PumpUnit is
                                // true and the address is an outdoor one.
                                case ApportionRefSystemModelValues.PU:
                                    // ポンプユニットの場合
                                    if (!Available_ApportionRefSystem_PumpUnit || !Unit.IsOutdoorAddress(address)) continue;
                                    ic = Units[address];
                                    if (ic == null)
                                    {
                                        ic = Units.Add(typeof(PU), address);
                                    }
                                    break;

                                // IC creates an FU when the address is empty. The unit must
                                // implement IUnitRefSystemIndoor, and it is skipped if any indoor
                                // unit of its group already belongs to a RefSystemACtrl system.
                                case ApportionRefSystemModelValues.IC:
                                    if (!Unit.IsIndoorAddress(address)) continue;
                                    ic = Units[address];
                                    if (ic == null)
                                        ic = Units.Add(typeof(FU), address);
                                    if (!(ic is IUnitRefSystemIndoor)) continue;
                                    UnitGroup tmp_group = (UnitGroup)Group.FindUnitgroupByAddress(address);
                                    if (tmp_group != null && tmp_group.IndoorUnits.Any(u => RefSystem.Settings.Any(rf => (rf is RefSystemACtrl && rf.Ics.Any(i => i.Address == u.Address)))))
                                    {
                                        continue;
                                    }
                                    break;

                                // Other model values are ignored.
                                default:
                                    continue;
                            }

                            OutdoorUnit parent;

                            // When no OC is registered at ocAddress, or the unit there is not an
                            // OC, Units.Add(typeof(OC)) is called for that address. The member is
                            // then added under that parent.
                            parent = Units[ocAddress] as OC;
                            if (parent == null)
                            {
                                parent = (OutdoorUnit)Units.Add(typeof(OC), ocAddress);
                            }
                            RefSystem.Add(parent, ic);
                        }
                    }
                }
            }
            // Unitグループ更新
            Group.Update();

            // AICグループの室内機から冷媒系統を作成
            foreach (Unit aic in Group.UnitGroupSettings.Where(g => g.GroupType == CcModel.Group.GroupTypeList.AIC).SelectMany(g => g.IndoorUnits))
            {
                // This runs after the first Group.Update, so group types reflect the units added
                // above. Every indoor unit of an AIC-type group is converted to AIC and added as a
                // refrigerant system, whether or not a record listed it. The second Group.Update,
                // RefSystem.Update and RemoveVacantUnits follow these additions, in that order.
                RefSystem.Add((AIC)Units.AddOrConvertTo(typeof(AIC), aic.Address));
            }

            // Unitグループ再更新
            Group.Update();

            // RefSystemリスト更新
            RefSystem.Update();

            // Unitリスト更新
            RemoveVacantUnits();
        }
        #endregion

        #region ACP ---

        #region 概略配賦基準 ---
        /// <summary>xmlデータ解析（概略配賦基準データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_Apportion(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_Apportion p = new XMLParser_Apportion();
            // Parsing exceptions propagate before history is saved.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            XmlData_Apportion data = p.GetData_Apportion();
            #endregion

            #region 履歴に保存
            RecvXml.Apportion.Set(xmlString, data);
            #endregion

            #region 製品情報に反映
            // Each setting has its own try, so a missing or unconvertible value keeps that
            // setting's previous value without affecting the others.
            try
            {
                Charge.ApportionSetting.MeterConnection = MeterConnectionConverter.toModel(data.MeterConnection);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.ACtrlPowerType = ACtrlPowerTypeConverter.toModel(data.ACtrlPowerType);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.OcMode = OcModeConverter.toModel(data.OcMode);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.AocMode = AocModeConverter.toModel(data.AocMode);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.OcStandbyMode = OcStandbyModeConverter.toModel(data.OcStandbyMode);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.IcMode = IcModeConverter.toModel(data.IcMode);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.IcStandbyMode = IcStandbyModeConverter.toModel(data.IcStandbyMode);
            }
            catch (Exception) { }
            try
            {
                Charge.ApportionSetting.MeterWarningMode = WarnMeterCountConverter.toModel(data.WarnMeterCount);
            }
            catch (Exception) { }
            try
            {
                // The day count is copied as read, with no converter.
                Charge.ApportionSetting.MeterWarningCount = data.WarnMeterCountDayNum;
            }
            catch (Exception) { }
            #endregion
        }
        #endregion

        #region 室外機ACP配賦データ ---
        /// <summary>XMLデータ解析（室外機ACP配賦データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_OcApportionDataList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_Apportion p = new XMLParser_Apportion();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_OcApportionDataList> datas = p.GetData_OcApportionDataList();
            #endregion

            #region 履歴に保存
            RecvXml.OcApportionDataList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // Every list is applied to the controller resolved from its AeSubNo; unresolved sub
            // numbers and failing reads skip the list.
            foreach (XmlData_OcApportionDataList list in datas)
            {
                int aeSubNo;

                try
                {
                    aeSubNo = list.AeSubNo;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                CC cc = GetSystemCc(aeSubNo);
                if (cc != null)
                {
                    cc.loadXmlData_OcAppotionData(list.Records);
                }
            }
            #endregion
        }

        /// <summary>XMLデータ解析（室外機ACP配賦データ）</summary>
        /// <param name="datas">datas</param>
        private void loadXmlData_OcAppotionData(IEnumerable<XmlData_OcApportionDataRecord> datas)
        {
            // Sets standby power on outdoor units that already exist; no unit is created here.
            foreach (XmlData_OcApportionDataRecord record in datas)
            {
                int address;
                double powerConsumption;

                try
                {
                    // Failing reads skip only this record.
                    address = record.Address;
                    powerConsumption = record.StandbyPowerConsumption;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                // Addresses with no unit, or with a unit that does not implement
                // IUnitOutdoorCapacity, are ignored.
                IUnitOutdoorCapacity target = Units[address] as IUnitOutdoorCapacity;
                if (target != null)
                {
                    // The double-to-decimal cast is outside the try, so NaN, infinity or
                    // out-of-range values throw OverflowException to the caller.
                    target.OutdoorStandbyPowerConsumption = (decimal)powerConsumption;
                }
            }
        }
        #endregion

        #region 室内機ACP配賦データ ---
        /// <summary>xmlデータ解析（室内機ACP配賦データ）</summary>
        /// <param name="xmlString">xmlString</param>
        public void LoadXml_IcApportionDataList(string xmlString)
        {
            #region XML解析
            // xmlデータ解析
            XMLParser_Apportion p = new XMLParser_Apportion();
            // Parsing exceptions propagate to the caller.
            p.LoadXml(xmlString);
            // Xmlから値を取得
            IEnumerable<XmlData_IcApportionDataList> datas = p.GetData_IcApportionDataList();
            #endregion

            #region 履歴に保存
            RecvXml.IcApportionDataList.Set(xmlString, datas);
            #endregion

            #region 製品情報に反映
            // As with the outdoor data, each list goes to the controller for its AeSubNo.
            foreach (XmlData_IcApportionDataList list in datas)
            {
                int aeSubNo;

                try
                {
                    aeSubNo = list.AeSubNo;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                CC cc = GetSystemCc(aeSubNo);
                if (cc != null)
                {
                    cc.loadXmlData_IcAppotionData(list.Records);
                }
            }
            #endregion
        }

        /// <summary>XMLデータ解析（室内機ACP配賦データ）</summary>
        /// <param name="datas">datas</param>
        private void loadXmlData_IcAppotionData(IEnumerable<XmlData_IcApportionDataRecord> datas)
        {
            // Copies cooling capacity, fan power and standby power onto indoor units that
            // asApportionIcDataUnit accepts.
            foreach (XmlData_IcApportionDataRecord record in datas)
            {
                int address;
                double coolingCapacity, fanPowerConsumption, standbyPowerConsumption;

                // If any of the four reads fails, the whole record is dropped, so partial values
                // are never written.
                try
                {
                    address = record.Address;
                    coolingCapacity = record.CoolingCapacity;
                    fanPowerConsumption = record.FanPowerConsumption;
                    standbyPowerConsumption = record.StandbyPowerConsumption;
                }
                catch (Exception)
                {
                    // エラー発生時、対象データを捨てて次へ
                    continue;
                }

                IUnitIndoorCapacity target = asApportionIcDataUnit(address);
                if (target != null)
                {
                    // All three casts run outside the try; a non-finite or out-of-range value
                    // throws OverflowException to the caller, and values already assigned for this
                    // unit stay set.
                    target.CoolingCapacity = (decimal)coolingCapacity;
                    target.FanPowerConsumption = (decimal)fanPowerConsumption;
                    target.IndoorStandbyPowerConsumption = (decimal)standbyPowerConsumption;
                }
            }
        }

        /// <summary>XMLデータ解析（室内機ACP配賦データ）</summary>
        /// <param name="address">address</param>
        /// <returns>IUnitIndoorCapacity</returns>
        private IUnitIndoorCapacity asApportionIcDataUnit(int address)
        {
            // Returns the unit only if it implements IUnitIndoorCapacity. It must also either
            // belong to a refrigerant system or sit in a unit group of type AIC or LC; otherwise
            // it returns null.
            IUnitIndoorCapacity target = Units[address] as IUnitIndoorCapacity;
            if (target != null)
            {
                // 冷媒系統管理下
                if (RefSystem.FindByUnitAddress(address) != null)
                {
                    return target;
                }
                // GC時は接続順に依存（冷媒系統と室内機グループの更新順が保障されないので条件を緩めに）
                Group group = Group.FindUnitgroupByAddress(address);
                if (group != null)
                {
                    Group.GroupTypeList type = group.GroupType;
                    // The group-type path accepts units whose refrigerant system has not been
                    // built yet. For example, an AIC-group unit loaded before
                    // LoadXml_ApportionRefSystemList still receives its data.
                    if (type == CcModel.Group.GroupTypeList.AIC || type == CcModel.Group.GroupTypeList.LC)
                    {
                        return target;
                    }
                }
            }
            return null;
        }
        #endregion
        #endregion

        #endregion
        #endregion
    }
    #endregion
}
