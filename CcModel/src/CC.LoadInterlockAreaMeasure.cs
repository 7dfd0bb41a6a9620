/*
 * Partial CC members that rebuild its configuration from received XML strings. Each public loader
 * parses one document with the matching XmlParser, hands the raw string and the parsed data to the
 * matching RecvXml entry, and then fills or resets one model area: interlock pairs, blocks, energy
 * blocks, measurement channels or interlock control. Several loaders rely on state left by others,
 * so call order matters: block names need blocks from LoadXml_AreaGroupList, and energy-block
 * names need LoadXml_EneBlockAreaList. MC names only reach channels the measurement loaders
 * already set, and the interlock input and output loaders only fill interlock numbers added by
 * LoadXml_InterlockIndexList. A record that fails to read is skipped on its own rather than
 * stopping the load.
 */
using System.Linq;

namespace CcModel {

    public abstract partial class CC : System.IComparable<CC>, IGetCurrentInstance<CC> {

        //==================================================================
        /// <summary>
        /// 制御グループ設定情報XMLから
        /// インターロック情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_InterlockList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_ControlGroup.XMLParser_ControlGroup();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_InterlockList();
            // The raw string and parsed data go to RecvXml before the settings are cleared, so
            // they are kept even when the XML holds no records.
            this.RecvXml.InterlockList.Set(xmlString, dataArray);

            // 各設定を初期化
            this.InterlockLc.ClearAllSettings();

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // 移報先→移報元の順でユニットを作成/取得する
            // ・ユニットがユニット一覧に存在したら再利用する
            // ・同型別ユニットが存在したら再利用する
            // ・データ数分実行する
            foreach (var dataRec in xmlData.Records) {

                // Reading either address can throw from the parser; such a record is skipped and
                // the loop goes on with the next one.
                int outAddr, inAddr;
                try {
                    outAddr = dataRec.BaseAddress;
                    inAddr = dataRec.Address;
                }
                catch (System.Exception) {
                    continue;
                }

                // A unit cannot be interlocked with itself, so a record whose source and
                // destination addresses are equal is dropped.
                if (outAddr == inAddr) continue;

                // 移報元(in)
                var inUnit = this.Units[inAddr];
                // With no unit at the source address, an FU unit is added there. It stays in Units
                // even if a later check below skips this record.
                if (inUnit == null) {
                    inUnit = Units.Add(typeof(CcModel.FU), inAddr);
                }
                else if (!(inUnit is IUnitInterLock)) {
                    // An existing source unit is only usable if it implements IUnitInterLock.
                    continue;
                }
                else if (this.InterlockLc.GetSettingByInAddress(inAddr) != null) {
                    // Each source address may feed only one pair: the first record naming it wins
                    // and later ones are ignored.
                    continue;
                }

                // 移報先(out)
                var outUnit = this.Units[outAddr];
                // The destination must already exist and implement IUnitInterLockIndoor; it is
                // never created here, unlike the source.
                if (outUnit == null || !(outUnit is IUnitInterLockIndoor)) continue;

                // 使用グループ判定
                if (this.Group.FindUnitgroupByAddress(outAddr) == null) continue;

                // 未登録判定
                if (this.InterlockLc.GetSettingByOutAddress(outAddr) != null
                    || this.InterlockLc.GetSettingByInAddress(outAddr) != null)
                    continue;

                // Reaching this line means the source is valid and unused as a source, and the
                // destination is a grouped indoor unit that is not yet in any pair, either as
                // destination or as source.
                this.InterlockLc.Add(inUnit, outUnit);
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// ブロック情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_AreaGroupList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_ControlGroup.XMLParser_ControlGroup();
            // Uses the same control-group parser as LoadXml_InterlockList but asks it for the
            // area-group records.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_AreaGroupList();
            // Block settings are cleared after RecvXml is updated; blocks then exist only for
            // records that pass the checks below.
            this.RecvXml.AreaGroupList.Set(xmlString, dataArray);

            // 各設定を初期化
            this.Block.ClearAllSettings();

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // グループ番号からグループを検索して、
            // ブロックを作成/取得する
            // ・データ数分実行する
            foreach (var dataRec in xmlData.Records) {

                // A record whose block or group number cannot be read is skipped.
                int blockNo, groupNo;
                try {
                    blockNo = dataRec.Area;
                    groupNo = dataRec.Group;
                    var grpModley = dataRec.ModelID;
                }
                catch (System.Exception) {
                    continue;
                }

                // グループ取得
                var grp = this.Group.Settings.FirstOrDefault(g => g.GroupNo == groupNo);
                // A record whose group number matches no entry in Group.Settings is skipped, so
                // groups must be loaded before this method runs.
                if (grp == null) continue;

                // ブロック追加
                if (this.Block.FindByGroupNo(groupNo) == null) {
                    // Only the first record for a group creates a block. For example, records
                    // (block 1, group 5) then (block 2, group 5) give block 1 for group 5 and no
                    // block 2. Repeated block numbers are not checked here.
                    this.Block.Add(blockNo, grp);
                }
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// ブロック名称を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_AreaList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_ControlGroup.XMLParser_ControlGroup();
            // Block names come from the same control-group XML, but this method does not clear
            // Block; it only renames blocks that already exist.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_AreaList();
            this.RecvXml.AreaList.Set(xmlString, dataArray);

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // ブロック名称登録
            // ※後ろから読まないと空名称で上書きされてしまう
            foreach (var dataRec in xmlData.Records.Reverse()) {
                // Any read or lookup failure skips just this record; the empty catch lets the loop
                // go on.
                try {
                    // Records are walked backwards, so when a block number repeats, the earliest
                    // record is written last and decides the name. For example, (1, "Hall") then
                    // (1, "") leaves "Hall".
                    var blockNo = dataRec.Area;
                    var name = dataRec.AreaName;
                    var blk = this.Block.Get(blockNo);
                    // Numbers with no block from LoadXml_AreaGroupList get no name, so that method
                    // must run first.
                    if (blk != null)
                        blk.Name = name;
                }
                catch (System.Exception) {}
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// ブロックエネルギー情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_EneBlockAreaList(string xmlString) {
            // Energy blocks are only built on a ParentCC. On any other CC the method returns
            // before parsing, so neither RecvXml nor EnergyBlock is touched.
            var parentCC = this as ParentCC;
            if (parentCC == null) return;

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_EneBlock.XMLParser_EneBlock();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_EneBlockAreaList();
            // The parsed list is kept on RecvXml before EnergyBlock is cleared, as in the other
            // loaders.
            this.RecvXml.EneBlockAreaList.Set(xmlString, dataArray);

            // 各設定を初期化
            this.EnergyBlock.ClearAllSettings();

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // ユニット個別、ブロック個別にブロックエネルギーを設定する
            // ・ブロック個別指定の場合は、ブロックが存在しないとスキップ
            //   ※ユニットが存在しないと、ブロック内のユニットが存在しない場合があるため
            // ・ユニット個別指定の場合は、WEB設定と割当不整合の場合スキップ
            foreach (var dataRec in xmlData.Records) {
                // Each record holds an energy-block number, a sub number used to pick a CC, a
                // type, and a number that means a block number or a unit address depending on the
                // type.
                int eneblockNo;
                int aeSubNo;
                XmlParser.XML_EneBlock.EneBlockTypeValues type;
                int addresOrBlockNo;
                try {
                    eneblockNo = dataRec.EneBlock;
                    aeSubNo = dataRec.AeSubNo;
                    type = dataRec.Type;
                    addresOrBlockNo = dataRec.Number;
                }
                catch (System.Exception) {
                    continue;
                }

                // CC取得
                var cc = parentCC.GetSystemCc(aeSubNo);
                // GetSystemCc picks the CC by sub number; a sub number with no CC skips the
                // record.
                if (cc == null) continue;

                // A continue inside a case moves on to the next record in the foreach, not out of
                // the switch.
                switch (type) {
                    // ブロック指定
                    case XmlParser.XML_EneBlock.EneBlockTypeValues.AREA: {

                            // 重複エラー
                            if (this.EnergyBlock.FindByBlockNo(aeSubNo, addresOrBlockNo) != null)
                                continue;

                            // ブロック取得
                            var blk = cc.Block.Get(addresOrBlockNo);
                            // The block is looked up on the selected CC, so that CC's blocks must
                            // already be loaded.
                            if (blk == null) continue;

                            // ブロックエネルギー追加
                            this.EnergyBlock.Add(eneblockNo, blk);
                            // Duplicates are checked by the pair of sub number and block number,
                            // so the same block number under different sub numbers counts as two
                            // distinct entries.
                            break;
                        }
                    // ユニット指定
                    case XmlParser.XML_EneBlock.EneBlockTypeValues.ADDRESS: {

                            // 重複エラー
                            if (this.EnergyBlock.FindByUnitAddress(aeSubNo, addresOrBlockNo) != null)
                                continue;

                            // ユニット取得
                            var unit = cc.Units[addresOrBlockNo];
                            // For address records the number is a unit address on the selected CC;
                            // a missing unit skips the record.
                            if (unit == null) continue;
                            // Only units implementing IUnitEnergyBlock can join an energy block;
                            // the cast below depends on this check.
                            if (!(unit is IUnitEnergyBlock)) continue;

                            // 独自インターロック情報が未登録、またはWEB制御グループ登録済みの場合スキップ
                            // ※「WEBと独自は同時指定できない」ため
                            if (cc.InterlockLc.GetSettingByOutAddress(unit.Address) == null) continue;
                            // Together with the line above, a unit qualifies only if it is a
                            // destination in the selected CC's InterlockLc and belongs to none of
                            // its unit groups. Both loaders must have run on that CC first.
                            if (cc.Group.FindUnitgroupByAddress(unit.Address) != null) continue;

                            // エネルギーブロック追加
                            this.EnergyBlock.Add(eneblockNo, (CcModel.IUnitEnergyBlock)unit);
                            break;
                        }
                    // Types other than AREA and ADDRESS are read but ignored.
                    default:
                        break;
                }
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// ブロックエネルギー名称を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_EneBlockList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_EneBlock.XMLParser_EneBlock();
            // Uses the energy-block parser but, unlike LoadXml_EneBlockAreaList, has no ParentCC
            // check and does not clear EnergyBlock.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_EneBlockList();
            this.RecvXml.EneBlockList.Set(xmlString, dataArray);

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // ブロックエネルギー名称登録
            // ※後ろから読まないと空名称で上書きされてしまう
            foreach (var dataRec in xmlData.Records.Reverse()) {
                // A record that fails to read or look up is skipped silently.
                try {
                    var eneblockNo = dataRec.EneBlock;
                    var name = dataRec.EneBlockName;
                    // Walking backwards lets the earliest record for an energy-block number set
                    // its name last. Numbers not created by LoadXml_EneBlockAreaList are ignored.
                    var blk = this.EnergyBlock.Get(eneblockNo);
                    if (blk != null) {
                        blk.Name = name;
                    }
                }
                catch (System.Exception) { }
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// 計測MC設定情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_MeasureMCt(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_Measure.XMLParser_Measure();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_MeasureMct();
            // This loader has no early return on empty data; with no records the cleanup at the
            // end still runs.
            this.RecvXml.MeasureMCt.Set(xmlString, dataArray);

            // データ格納
            foreach (var xmlData in dataArray) {
                CcModel.MCt mc;
                try {
                    // Find can throw for an address it cannot read or resolve; that record is
                    // skipped.
                    mc = Units.Find<CcModel.MCt>(xmlData.Address);
                }
                catch (System.Exception) {
                    continue;
                }
                // Records for addresses that hold no MCt unit are ignored.
                if (mc == null) continue;

                // ch1設定初期化
                var ch1 = mc.GetChannel(1);
                // Channel 1 is reset first. Each value below is read on its own, and a
                // ValueNotFoundException leaves just that field as Initialize set it. Other
                // exception types are not caught here.
                ch1.Initialize();

                // 入力方式取得
                try { ch1.Sensor = CcModel.Converter.MCtSensorValueConverter.toModel(xmlData.Sensor1); }
                catch (XmlParser.ValueNotFoundException) { }

                // 検出上限値
                try { ch1.TopValue = (decimal?)xmlData.TopValue1; }
                catch (XmlParser.ValueNotFoundException) { }

                // 検出下限値
                try { ch1.BottomValue = (decimal?)xmlData.BottomValue1; }
                catch (XmlParser.ValueNotFoundException) { }

                // オフセット補正値
                try { ch1.Offset = (decimal?)xmlData.Offset1; }
                catch (XmlParser.ValueNotFoundException) { }

                // 警報高値
                try { ch1.AlarmHi = (decimal?)xmlData.AlarmHi1; }
                catch (XmlParser.ValueNotFoundException) { }

                // 警報低値
                try { ch1.AlarmLo = (decimal?)xmlData.AlarmLo1; }
                catch (XmlParser.ValueNotFoundException) { }

                // 解除警報高値
                try { ch1.RecovHi = (decimal?)xmlData.RecovHi1; }
                catch (XmlParser.ValueNotFoundException) { }

                // 解除警報低値
                try { ch1.RecovLo = (decimal?)xmlData.RecovLo1; }
                catch (XmlParser.ValueNotFoundException) { }

                // ch2設定初期化
                var ch2 = mc.GetChannel(2);
                // Channel 2 goes through the same reset and the same per-field reads as channel 1.
                ch2.Initialize();

                // 入力方式取得
                try { ch2.Sensor = CcModel.Converter.MCtSensorValueConverter.toModel(xmlData.Sensor2); }
                catch (XmlParser.ValueNotFoundException) { }

                // 検出上限値
                try { ch2.TopValue = (decimal?)xmlData.TopValue2; }
                catch (XmlParser.ValueNotFoundException) { }

                // 検出下限値
                try { ch2.BottomValue = (decimal?)xmlData.BottomValue2; }
                catch (XmlParser.ValueNotFoundException) { }

                // オフセット補正値
                try { ch2.Offset = (decimal?)xmlData.Offset2; }
                catch (XmlParser.ValueNotFoundException) { }

                // 警報高値
                try { ch2.AlarmHi = (decimal?)xmlData.AlarmHi2; }
                catch (XmlParser.ValueNotFoundException) { }

                // 警報低値
                try { ch2.AlarmLo = (decimal?)xmlData.AlarmLo2; }
                catch (XmlParser.ValueNotFoundException) { }

                // 解除警報高値
                try { ch2.RecovHi = (decimal?)xmlData.RecovHi2; }
                catch (XmlParser.ValueNotFoundException) { }

                // 解除警報低値
                try { ch2.RecovLo = (decimal?)xmlData.RecovLo2; }
                catch (XmlParser.ValueNotFoundException) { }
            }

            // 計測ユニット未設定チェック
            Units.RemoveWhere(u => u is CcModel.MCt && !((CcModel.MCt)u).HasChSetting());
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// 計測MC設定情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_MeasureMCp(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_Measure.XMLParser_Measure();
            // Same flow as LoadXml_MeasureMCt, but for MCp units, whose channels are handled in a
            // loop instead of one by one.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_MeasureMcp();
            // As with MCt, there is no early return, so the removal at the end runs even on empty
            // data.
            this.RecvXml.MeasureMCp.Set(xmlString, dataArray);

            // データ格納
            foreach (var xmlData in dataArray) {
                CcModel.MCp mc;
                try {
                    // Address read or lookup failures skip the record.
                    mc = Units.Find<CcModel.MCp>(xmlData.Address);
                }
                catch (System.Exception) {
                    continue;
                }
                if (mc != null) {
                    var channels = mc.Channels;
                    // Each channel is reset first, so values from an earlier load are not kept.
                    foreach (CcModel.MCpCh ch in channels) {
                        // 各設定を初期化
                        ch.Initialize();

                        // パルス定数
                        XmlParser.XML_Measure.XmlData_MeasureMCp.MonitorValue measureKey;

                        // ch毎に値を取得
                        switch (ch.No) {
                            case 1:
                                measureKey = XmlParser.XML_Measure.XmlData_MeasureMCp.MonitorValue.Pulse1MC;
                                break;
                            case 2:
                                measureKey = XmlParser.XML_Measure.XmlData_MeasureMCp.MonitorValue.Pulse2MC;
                                break;
                            case 3:
                                measureKey = XmlParser.XML_Measure.XmlData_MeasureMCp.MonitorValue.Pulse3MC;
                                break;
                            case 4:
                                measureKey = XmlParser.XML_Measure.XmlData_MeasureMCp.MonitorValue.Pulse4MC;
                                break;
                            default:
                                // A channel numbered outside 1 to 4 has no pulse key; this
                                // continue moves to the next channel and leaves it just
                                // initialized.
                                continue;
                        }

                        // 対応CHのデータ存在判定
                        if (xmlData.HasValue(measureKey)) {
                            // The MC pulse value is used only when the record reports one for this
                            // channel number.
                            ch.Pulse = (decimal?)xmlData.GetPulseMC(ch.No);
                        }

                        // 対応chのデータ存在ない場合は予備CHから取得
                        if (ch.Pulse == null) {
                            // If no MC pulse was read, or it gave null, the plain pulse value is
                            // tried. A missing value leaves Pulse as it is.
                            try { ch.Pulse = (decimal?)xmlData.GetPulse(ch.No); }
                            catch (XmlParser.ValueNotFoundException) { }
                        }

                        // 単位
                        try { ch.Unit = CcModel.Converter.MCpUnitConverter.toModel(xmlData.GetUnit(ch.No)); }
                        catch (XmlParser.ValueNotFoundException) { }

                        // If the values read still leave the channel without a setting, Initialize
                        // runs again and clears whatever was written in this pass.
                        if (!ch.HasSetting) ch.Initialize();
                    }
                }
            }

            // 計測ユニット未設定チェック
            Units.RemoveWhere(u => u is CcModel.MCp && !((CcModel.MCp)u).HasChSetting());
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// 計測MC名称を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_McNameList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_ControlGroup.XMLParser_ControlGroup();
            // Naming uses the control-group parser and only changes channels already configured by
            // the measurement loaders.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_McNameList();
            // The name data goes to RecvXml even when no unit is found for any record.
            this.RecvXml.McNameList.Set(xmlString, dataArray);

            // XML未記録の場合は終了
            if (dataArray.Count() == 0) return;

            // データ格納
            var xmlData = dataArray.First();

            // 計測MC名称登録
            // ※後ろから読まないと空名称で上書きされてしまう
            foreach (var dataRec in xmlData.Records.Reverse()) {

                // ユニット取得
                CcModel.MC mc1;
                try {
                    // Any unit found as CcModel.MC at the address is used, so this one pass covers
                    // whichever MC kinds the measurement loaders set up.
                    mc1 = Units.Find<CcModel.MC>(dataRec.Address);
                }
                catch (System.Exception) {
                    continue;
                }
                // Addresses without an MC unit skip the record.
                if (mc1 == null) continue;

                // チャンネル毎に処理
                foreach (var ch1 in mc1.Channels.Where(c => c.HasSetting)) {
                    // Only channels with HasSetting get a name. Because records are walked
                    // backwards, the earliest record for an address sets names last. A failed read
                    // leaves that channel's name unchanged.
                    try { ch1.Name = dataRec.GetName(ch1.No); }
                    catch (System.Exception) {}
                }
            }
        }

        /// <summary>
        /// 制御グループ設定情報XMLから
        /// 独自計測MC設定情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_MeasureSelf(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_MeasureSelf.XMLParser_MeasureSelf();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_MeasureSelfMcp();
            // The internal MCp is deleted before any record is read, so with no data it stays
            // deleted.
            this.RecvXml.MeasureSelf.Set(xmlString, dataArray);

            // Clearing first means each load starts from no internal MCp.
            this.InternalMCp.Delete();

            // データ格納
            foreach (var xmlData in dataArray) {

                // ユニット取得
                var mc = this.InternalMCp.Create();

                // Create is called once per record, and its channels are filled the same way as in
                // LoadXml_MeasureMCp, plus a name for each channel.
                var channels = mc.Channels;
                foreach (CcModel.MCpCh ch in channels) {

                    // 各設定を初期化
                    ch.Initialize();

                    // パルス定数
                    XmlParser.XML_MeasureSelf.XmlData_MeasureSelfMCp.MonitorValue measureKey;

                    // ch毎に値を取得
                    switch (ch.No) {
                        case 1:
                            measureKey = XmlParser.XML_MeasureSelf.XmlData_MeasureSelfMCp.MonitorValue.Pulse1MC;
                            break;
                        case 2:
                            measureKey = XmlParser.XML_MeasureSelf.XmlData_MeasureSelfMCp.MonitorValue.Pulse2MC;
                            break;
                        case 3:
                            measureKey = XmlParser.XML_MeasureSelf.XmlData_MeasureSelfMCp.MonitorValue.Pulse3MC;
                            break;
                        case 4:
                            measureKey = XmlParser.XML_MeasureSelf.XmlData_MeasureSelfMCp.MonitorValue.Pulse4MC;
                            break;
                        default:
                            // Channel numbers outside 1 to 4 are left initialized and skipped.
                            continue;
                    }

                    // 対応CHのデータ存在判定
                    if (xmlData.HasValue(measureKey)) {
                        // The MC pulse is read only when the record holds a value for this
                        // channel's key.
                        ch.Pulse = (decimal?)xmlData.GetPulseMC(ch.No);
                    }

                    // 対応chのデータ存在ない場合は予備CHから取得
                    if (ch.Pulse == null) {
                        // If no MC pulse was read, or it gave null, the plain pulse value is
                        // tried; a missing value is ignored.
                        try { ch.Pulse = (decimal?)xmlData.GetPulse(ch.No); }
                        catch (XmlParser.ValueNotFoundException) { }
                    }

                    // 単位
                    try { ch.Unit = CcModel.Converter.MCpUnitConverter.toModel(xmlData.GetUnit(ch.No)); }
                    catch (XmlParser.ValueNotFoundException) { }

                    // 名称
                    try { ch.Name = xmlData.GetName(ch.No); }
                    catch (XmlParser.ValueNotFoundException) { }

                    // A channel still without a setting is reset again, clearing what was written
                    // in this pass.
                    if (!ch.HasSetting) ch.Initialize();
                }

                // If none of the created unit's channels has a setting, the unit is deleted and
                // the loop stops. Any later records are not read.
                if (!this.InternalMCp.MCp.HasChSetting()) {
                    this.InternalMCp.Delete();
                    break;
                }
            }
        }

        /// <summary>
        /// 自律連携設定情報XMLから
        /// 独自IL制御設定情報を取得・設定する
        /// ※制御方式取得
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_InterlockControl(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_InterlockControl.XMLParser_InterlockControl();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_InterlockControl();
            // All parsed records go to RecvXml, but only one of them sets the run mode below.
            this.RecvXml.InterlockControl.Set(xmlString, dataArray);

            // The first record whose ModeAll converts sets IsRunCtrl and ends the loop; records
            // that throw are passed over.
            foreach (var xmlData in dataArray) {
                try {
                    this.InterlockCtrl.IsRunCtrl = CcModel.Converter.IiControlModeAllConverter.toModel(xmlData.ModeAll);
                    break;
                }
                catch (System.Exception) { continue; }
            }
        }

        /// <summary>
        /// 自律連携設定情報XMLから
        /// 独自IL番号制御有無情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_InterlockIndexList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_InterlockControl.XMLParser_InterlockControl();
            // InterlockCtrl is not cleared here; each record calls Add for its index.
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_InterlockIndexList();
            this.RecvXml.InterlockIndexList.Set(xmlString, dataArray);

            // データなし判定
            if (!dataArray.Any()) return;

            // 先頭データ(設定は1個固定)
            var xmlData = dataArray.First();

            // IL番号毎に取得
            foreach (var xmlRec in xmlData.Records) {
                try {
                    var index = xmlRec.Index;
                    // Index and mode are both read before Add, so a record whose mode fails to
                    // convert adds no entry.
                    var mode = CcModel.Converter.IiIndexListModeConverter.toModel(xmlRec.Mode);
                    // IsActive is set on the object Add returns for this index.
                    this.InterlockCtrl.Add(index).IsActive = mode;
                }
                catch (System.Exception) { continue; }
            }
        }

        /// <summary>
        /// 自律連携設定情報XMLから
        /// 独自IL入力情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_InterlockInputList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_InterlockControl.XMLParser_InterlockControl();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_InterlockInputList();
            // Unlike most loaders, this one passes the parsed data to AddRange on RecvXml rather
            // than Set.
            this.RecvXml.InterlockInputList.AddRange(dataArray);

            // データなし判定
            if (!dataArray.Any()) return;

            // IL幹線毎に取得
            foreach (var xmlData in dataArray) {

                // IL番号取得
                CcModel.InterlockCtrl ilCtrl;
                try {
                    // Each entry must match an index already added by LoadXml_InterlockIndexList;
                    // an unknown index or a read failure skips it.
                    ilCtrl = this.InterlockCtrl.Get(xmlData.Index);
                }
                catch (System.Exception) { continue; }
                if (ilCtrl == null) continue;

                // 入力方式関連情報取得
                if (!this.loadXml_IlInputList(ilCtrl, xmlData))
                    continue;

                // 入力機器情報取得
                foreach (var xmlRec in xmlData.Records) {
                    try {
                        // The sub number is converted to a CC id before the input kind is checked,
                        // so a conversion failure drops the record in the catch below.
                        var ccid = convertFromXmlAeSubNo(xmlRec.AeSubNo);
                        // The input kind chosen by loadXml_IlInputList decides which record fields
                        // are read; Drive, Mode and ErrorSign use the group.
                        switch (ilCtrl.InputKind) {
                            // 「室内機運転」「室内機モード」「室内機エラー」
                            case CcModel.InterlockCtrl.InputKindList.Drive:
                            case CcModel.InterlockCtrl.InputKindList.Mode:
                            case CcModel.InterlockCtrl.InputKindList.ErrorSign:
                                ilCtrl.AddInputEquip(ccid, xmlRec.Group, null);
                                break;

                            // 「任意接点」
                            case CcModel.InterlockCtrl.InputKindList.FreeIn:
                                // Free-contact input adds one equipment entry per contact point at
                                // the same address. A record with three points adds three entries.
                                foreach (var point in xmlRec.Point) {
                                    ilCtrl.AddInputEquip(ccid, xmlRec.Address, point);
                                }
                                break;

                            // 「除霜状態」
                            case CcModel.InterlockCtrl.InputKindList.Defrost:
                                // Defrost input registers the outdoor unit by address as an
                                // InterlockOutdoorEquipment.
                                ilCtrl.AddInputEquip(new CcModel.InterlockOutdoorEquipment(ccid, xmlRec.Address));
                                break;
                        }
                    }
                    catch { }
                }
            }
        }

        /// <summary>
        /// 自律連携設定情報XMLから
        /// 独自IL入力方式情報を取得・設定する
        /// </summary>
        /// <returns></returns>
        private bool loadXml_IlInputList(InterlockCtrl ilCtrl,
                XmlParser.XML_InterlockControl.XmlData_InterlockInputList list) {

            // These defaults only matter on the success path: Drive and AllOn are always
            // overwritten by the branch taken, while inputMode stays Nothing except for Mode
            // input.
            CcModel.InterlockCtrl.InputKindList inputKind = CcModel.InterlockCtrl.InputKindList.Drive;
            CcModel.InterlockCtrl.InputCondList inputCond = CcModel.InterlockCtrl.InputCondList.AllOn;
            CcModel.InterlockCtrl.ModeList inputMode = CcModel.InterlockCtrl.ModeList.Nothing;

            try {
                // Kinds are tried in a fixed order: Drive, then Mode, ErrorSign, FreeIn and
                // Defrost. A record holding several uses the first one found.
                if (list.Exists_Drive) {
                    inputCond = CcModel.Converter.IiInputListDriveConverter.toModel(list.Logic, list.Drive);
                    inputKind = CcModel.InterlockCtrl.InputKindList.Drive;
                }
                else if (list.Exists_Mode && list.Exists_ModeChange) {
                    inputCond = CcModel.Converter.IiInputListModeChangeConverter.toModel(list.Logic, list.ModeChange);
                    inputMode = CcModel.Converter.IiInputListModeConverter.toModel(list.Mode);
                    inputKind = CcModel.InterlockCtrl.InputKindList.Mode;
                }
                else if (list.Exists_ErrorSign) {
                    inputCond = CcModel.Converter.IiInputListErrorSignConverter.toModel(list.Logic, list.ErrorSign);
                    inputKind = CcModel.InterlockCtrl.InputKindList.ErrorSign;
                }
                else if (list.Exists_FreeIn) {
                    inputCond = CcModel.Converter.IiInputListFreeInConverter.toModel(list.Logic, list.FreeIn);
                    inputKind = CcModel.InterlockCtrl.InputKindList.FreeIn;
                }
                else if (list.Exists_DefrostStatus) {
                    inputCond = CcModel.Converter.IiInputListDefrostStatusConverter.toModel(list.Logic, list.DefrostStatus);
                    inputKind = CcModel.InterlockCtrl.InputKindList.Defrost;
                }
                else {
                    // 入力方式を認識できない場合はスキップ
                    return false;
                }
                // The three fields are set only after every conversion has succeeded, so a
                // converter exception leaves ilCtrl unchanged.
                ilCtrl.InputCond1 = inputCond;
                ilCtrl.InputCond2 = inputMode;
                ilCtrl.InputKind = inputKind;

                return true;
            }
            catch {
                // Any exception, whether from reading a field or from a converter, reports
                // failure, and the caller skips this entry.
                return false;
            }
        }

        /// <summary>
        /// 自律連携設定情報XMLから
        /// 独自IL出力情報を取得・設定する
        /// </summary>
        /// <param name="xmlString"></param>
        public void LoadXml_InterlockOutputList(string xmlString) {

            // XMLオブジェクトに変換
            var parser = new XmlParser.XML_InterlockControl.XMLParser_InterlockControl();
            parser.LoadXml(xmlString);

            // 読込開始
            var dataArray = parser.GetData_InterlockOutputList();
            // As for inputs, the parsed output data is passed to AddRange on RecvXml.
            this.RecvXml.InterlockOutputList.AddRange(dataArray);

            // データなし判定
            if (!dataArray.Any()) return;

            // IL幹線毎に取得
            foreach (var xmlData in dataArray) {

                // IL番号取得
                CcModel.InterlockCtrl ilCtrl;
                try {
                    // Only indexes already registered in InterlockCtrl take outputs; others are
                    // skipped.
                    ilCtrl = this.InterlockCtrl.Get(xmlData.Index);
                }
                catch (System.Exception) { continue; }
                if (ilCtrl == null) continue;

                // 出力方式情報取得
                if (!this.loadXml_IlOutputList(ilCtrl, xmlData))
                    continue;

                // 出力機器情報取得
                foreach (var xmlRec in xmlData.Records) {
                    try {
                        var ccid = convertFromXmlAeSubNo(xmlRec.AeSubNo);
                        // The output model decides which record fields are read; models other than
                        // Group and Contact add nothing.
                        switch (ilCtrl.OutputModel) {

                            // グループ指定
                            case CcModel.InterlockCtrl.OutputModelList.Group:
                                // Group output registers the record's group number with no point.
                                ilCtrl.AddOutputEquip(ccid, xmlRec.Group, null);
                                break;

                            // 任意接点指定
                            case CcModel.InterlockCtrl.OutputModelList.Contact:
                                // Contact output adds one entry per point at the record's address,
                                // the same way free-contact inputs do. A failing record is dropped
                                // by the catch below.
                                foreach (var point in xmlRec.Point) {
                                    ilCtrl.AddOutputEquip(ccid, xmlRec.Address, point);
                                }
                                break;
                        }
                    }
                    catch { }
                }
            }
        }

    }
}
