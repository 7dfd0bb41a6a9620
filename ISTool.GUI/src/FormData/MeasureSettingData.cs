/*
 * Holds the editable state of the meter-reading settings screen. MeasureSettingData loads every
 * meter unit (MCp) under the current parent CC's sub CCs into MeasureUnitData entries and keeps
 * them in m_fdatMCps while the screen edits channel assignments. It writes them back by clearing
 * the model's meter connection settings and saving each entry again. LoadFromModel must run first,
 * because it is the only place that sets m_currentCc, which nearly every other member reads. The
 * CheckEnable* methods decide whether an address may go on a given channel by scanning the
 * assignments held in every other channel; ExistsUnselectedAdrs, IsErrAdrs and DelErrorAdrs use
 * the same state to report or remove addresses. MeasureChannelData holds one channel: its kind and
 * its addresses grouped by sub CC number, loaded from and saved to MeterConnectionSetting,
 * compared, and formatted for display in lines of up to ten addresses.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using ISTool.GUI.Utility;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 検針設定画面用のデータクラスです
    /// </summary>
    public class MeasureSettingData
    {
        /// <summary>
        /// Data model passed to the constructor; LoadFromModel finds the current CC in it, and
        /// CheckChanged builds a second instance from it.
        /// </summary>
        private CcData m_model;

        /// <summary>
        /// CC found by LoadFromModel; it is cast to ParentCC wherever sub CCs are listed, so it
        /// must be a ParentCC for those members to work.
        /// </summary>
        private CC m_currentCc;

        /// <summary>最大検針ユニット数</summary>
        public const int MAX_CNT_MCP = 60;

        public const int MAX_CNT_PUMP = 1;

        ///<summary>有効な設定かどうか</summary> 
        ///<remarks>
        ///プレ持時は全て無効な設定画面を表示する
        ///</remarks>
        public bool IsEnableSetting
        {
            get
            {
                // Reads m_currentCc, so it can be used only after LoadFromModel.
                return m_currentCc.Charge.ApportionSetting.MeterConnection == ApportionSetting.MeterConnectionList.Use;
            }
        }

        /// <summary>検針ユニットの設定リスト</summary>
        private List<MeasureUnitData> m_fdatMCps = new List<MeasureUnitData>();

        /// <summary>
        /// <paramref name="model">データモデルクラスのインスタンス</paramref>
        /// </summary>
        public MeasureSettingData(CcData model)
        {
            // The constructor only stores the model; nothing is read until LoadFromModel.
            m_model = model;
        }

        /// <summary>検針ユニット毎の検針設定クラスリスト</summary>
        public IEnumerable<MeasureUnitData> MCpUnitDatas
        {
            get
            {
                // Callers enumerate the same MeasureUnitData objects that this class edits and
                // saves, not copies.
                return m_fdatMCps.AsEnumerable();
            }
        }

        /// <summary>
        /// モデルデータ<paramref name="ccNo">ccNo</paramref>を元にデータを読み込みます
        /// </summary>
        /// <param name="ccNo">モデルの管理番号</param>
        public void LoadFromModel(CcID ccNo)
        {
            // Every call replaces the current CC and rebuilds the entry list from scratch.
            m_currentCc = m_model.FindCC(ccNo);
            // 検針ユニット設定の読み込み
            m_fdatMCps = new List<MeasureUnitData>();
            // Count of entries added so far, capped at MAX_CNT_MCP (60). The check at the top of
            // each sub CC leaves room for one more. The built-in unit adds at most one, and the
            // inner check stops before the 61st, so the list never holds more than 60.
            int mcpCnt = 0;
            // 子機シリーズのモジュールデータのリストを取得
            foreach (CC cc in ((ParentCC)m_currentCc).SubCcs)
            {
                // システム側検針ユニット
                if(mcpCnt >= MAX_CNT_MCP)
                {
                    // Once 60 entries are loaded, the whole load ends and the remaining sub CCs
                    // are skipped.
                    return;
                }
                // A sub CC's built-in meter unit is listed before the meter units connected to it
                // as units; SaveToModel later treats an entry with Address 0 as the built-in one.
                if (cc.InternalMCp.Exist == true)
                {
                    // Each entry gets its MCp model together with the current CC's
                    // Charge.MeterConnection setting.
                    MeasureUnitData mcUnitDat = new MeasureUnitData(cc.InternalMCp.MCp, m_currentCc.Charge.MeterConnection);
                    m_fdatMCps.Add(mcUnitDat);
                    mcpCnt++;
                }
                // ユニットに設定されている検針ユニット設定
                foreach (MCp mcp in cc.Units.Where(u => u is MCp))
                {
                    if(mcpCnt >= MAX_CNT_MCP)
                    {
                        // break only leaves this sub CC's units; the return at the top of the
                        // outer loop then ends the load on the next sub CC.
                        break;
                    }
                    MeasureUnitData mcUnitDat = new MeasureUnitData(mcp, m_currentCc.Charge.MeterConnection);
                    m_fdatMCps.Add(mcUnitDat);
                    mcpCnt++;
                }
            }
        }

        /// <summary>
        /// データモデルに保存します。
        /// </summary>
        public void SaveToModel()
        {
            // 検針情報設定モデルの全削除
            m_currentCc.Charge.MeterConnection.ClearAllSettings();

            // 検針データを作成
            foreach (var udat in m_fdatMCps)
            {
                // ClearAllSettings above has emptied the meter connection settings. The MCp model
                // for each entry is then looked up again from its sub CC number and address, and
                // the entry writes its assignments onto it. Entries are saved in load order.
                CC subCc = m_currentCc.GetSystemCc(udat.CCSubNo);
                MCp currentMCp = null;
                // 内蔵検針ユニットの場合
                if (udat.Address == 0)
                {
                    currentMCp = subCc.InternalMCp.MCp;    // 内蔵の検針ユニットの場合は取得しなおします
                }
                else
                {
                    currentMCp = subCc.Units.Find<MCp>(udat.Address);    // ユニットとして接続されている検針ユニット
                }
                udat.SaveToModel(currentMCp);
            }

        }

        /// <summary>
        /// データがもとのデータと異なっているか確認します
        /// </summary>
        /// <returns>データ変更確認</returns>
        /// <remarks>
        /// 表示を行ったタイミングでないと、わからない情報があります
        /// 一時的な情報は、画面側が準備しておいて、
        /// 表示がいじられた場合に、その情報をデータに反映してから、
        /// 処理を実施するようにしてください。
        /// </remarks> 
        public bool CheckChanged()
        {
            // A fresh instance is loaded from the same model and CC ID, so the edited entries are
            // compared with what the model currently holds.
            MeasureSettingData tmpData = new MeasureSettingData(m_model);
            tmpData.LoadFromModel(m_currentCc.ID);
            // Compare gives true when no entry differs, so the negation gives true when something
            // was changed.
            return !Compare(tmpData);
        }

        /// <summary>
        /// 値を比較します
        /// </summary>
        /// <param name="fdatOther">比較対象</param>
        /// <returns>比較結果</returns>
        public bool Compare(MeasureSettingData fdatOther)
        {
            // Only entries of this instance are visited. Each one is paired with the entry in
            // fdatOther that has the same CCSubNo and Address. The first pairing whose
            // MeasureUnitData.Compare returns false ends the method with false.
            foreach (var fdatMCp in m_fdatMCps)
            {
                var srcMCpUnit = fdatOther.m_fdatMCps.Find(u => u.CCSubNo == fdatMCp.CCSubNo && u.Address == fdatMCp.Address);
                // ユニットが見つからないケースはコレクション数が足りないケースしかない
                if (fdatMCp.Compare(srcMCpUnit) == false)
                {
                    return false;
                }
            }
            // Also true when this instance holds no entries.
            return true;
        }

        /// <summary>
        ///  割り当て未設定の機器アドレスが存在するかどうか
        /// </summary>
        /// <returns>
        /// True 未設定のアドレスあり
        /// False 未設定のアドレスなし
        /// </returns>
        public bool ExistsUnselectedAdrs(out SortedDictionary<int, SortedSet<int>> outUnselectedAdrsDict)
        {
            // The dictionary is created before any early return, so callers always get a non-null
            // result keyed by sub CC number, empty when nothing is reported.
            outUnselectedAdrsDict = new SortedDictionary<int, SortedSet<int>>();

            // アドレス設定のあるチャンネルがあるかどうか、見つからなければ falseを返します
            if (MCpUnitDatas.SelectMany(mcp => mcp.Channels).Any(ch => ch.Value.IsEnableCh) == false)
            {
                return false;
            }

            // Each sub CC is scanned separately. An address is reported when one of the
            // CheckEnable* methods still accepts it for assignment. Zero is passed for the meter
            // unit sub number, address and channel.
            foreach (SubCC subCc in ((ParentCC)m_currentCc).SubCcs)
            {
                // SortedSet keeps the addresses in order and stores only once an address that more
                // than one of the three checks accepts.
                SortedSet<int> ret = new SortedSet<int>();

                // 室内機アドレス指定が有効で、未設定で、チャンネル割り当てが設定されていないアドレスにチェック
                foreach (IndoorUnit iu in subCc.Units.CreateIndoorList().Where(u => CheckEnableIndoorAdr(0, 0, 0, subCc.CcSubNo, u.Address)))
                {
                    ret.Add(iu.Address);
                }

                // 室外機として割り当て可能で、設定されていないアドレスにチェック
                foreach (Unit u in subCc.Units.CreateIndoorList().OfType<Unit>().Union(subCc.Units.CreateOutdoorList()).Where(u => CheckEnableOutdoorAdr(0, 0, 0, subCc.CcSubNo, u.Address, null, null)))
                {
                    // Indoor units are offered to the outdoor check as well, since
                    // CheckEnableOutdoorAdr accepts an address found in a representative
                    // indoor-unit group. Union drops units present in both lists. No selection is
                    // passed, so no HVRF comparison is made.
                    ret.Add(u.Address);
                }

                // ポンプユニットとして割り当て可能で、設定されていないアドレスにチェック
                foreach (OutdoorUnit ou in subCc.Units.CreateOutdoorList().Where(u => CheckEnablePumpUnitAdr(0, 0, 0, subCc.CcSubNo, u.Address)))
                {
                    // Pump candidates come from the outdoor list and pass only if
                    // CheckEnablePumpUnitAdr finds them among a RefSystem's Pumps.
                    ret.Add(ou.Address);
                }

                if (ret.Any())
                {
                    // Sub CCs with nothing to report get no key.
                    outUnselectedAdrsDict.Add(subCc.CcSubNo, ret);
                }
            }

            // True when at least one sub CC has an address to report.
            return outUnselectedAdrsDict.Count > 0;
        }

        /// <summary>
        /// 配分方式室外温度、室内温度で設定されている場合に、
        /// アドレス情報に無効な室内機TAや、室内機の温度センサが設定されているとき、
        /// </summary>
        /// <param name="errAdrs">無効設定されているユニットアドレスのリスト</param>
        /// <returns>設定あり？</returns>
        public bool IsErrAdrs(out SortedDictionary<int, SortedSet<int>> errAdrs)
        {
            // Created before the early return, so the out value is never null.
            errAdrs = new SortedDictionary<int, SortedSet<int>>();

            // 外気温設定の場合のみチェックする
            if (m_currentCc.Charge.ApportionSetting.ACtrlPowerType != ApportionSetting.ACtrlPowerTypeList.OutDoorTemp)
            {
                return false;
            }

            // 間違った機器を設定しているケースを列挙
            foreach (MeasureUnitData fdata in m_fdatMCps)
            {
                foreach (KeyValuePair<int, MeasureChannelData> chDat in fdata.Channels)
                {
                    // Only channels marked Indoor are inspected. In them, every address that
                    // resolves to an AIC unit in its own sub CC is collected under that sub CC
                    // number.
                    if(chDat.Value.UnitKind == UnitKindList.Indoor)
                    {
                        foreach (KeyValuePair<int, List<int>> sub in chDat.Value.UnitAdrs)
                        {
                            // sub.Key is the sub CC number of the assigned address, which can
                            // differ from the meter unit's own CCSubNo.
                            CC cc = m_currentCc.GetSystemCc(sub.Key);
                            foreach (int adr in sub.Value)
                            {
                                AIC tmpAic = cc.Units.Find<AIC>(adr);
                                if (tmpAic != null)
                                {
                                    if (errAdrs.ContainsKey(sub.Key) == false)
                                    {
                                        errAdrs.Add(sub.Key, new SortedSet<int>());
                                    }
                                    errAdrs[sub.Key].Add(adr);
                                }
                            }
                        }
                    }
                }
            }
            // True when any AIC address was found on an Indoor channel.
            return errAdrs.Count > 0;
        }

        /// <summary>
        /// 配分方式室外温度、室内温度で設定されている場合に、
        /// アドレス情報に無効な室内機TAや、室内機の温度センサが設定されているとき、
        /// </summary>
        /// <param name="errAdrs"></param>
        public void DelErrorAdrs(SortedDictionary<int, SortedSet<int>> errAdrs)
        {
            // Takes the dictionary produced by IsErrAdrs and removes each listed address from the
            // Indoor channels.
            foreach (KeyValuePair<int, SortedSet<int>> err in errAdrs)
            {
                foreach (int e in err.Value)
                {
                    // Once set, boOutAir stops both the channel and unit loops. Only the first
                    // Indoor channel holding that address loses it, and other channels that also
                    // list it keep it.
                    bool boOutAir = false;
                    foreach (MeasureUnitData fdata in m_fdatMCps)
                    {
                        foreach (KeyValuePair<int, MeasureChannelData> chDat in fdata.Channels)
                        {
                            // Example: error {1: [5]} on a channel with UnitAdrs {1: [5]} removes
                            // 5, then drops key 1, which leaves no addresses, so the channel
                            // becomes Other.
                            if (chDat.Value.UnitKind == UnitKindList.Indoor && chDat.Value.UnitAdrs.ContainsKey(err.Key) && chDat.Value.UnitAdrs[err.Key].Contains(e))
                            {
                                chDat.Value.UnitAdrs[err.Key].Remove(e);
                                // An empty list for this sub-controller is dropped; a channel left
                                // with no addresses at all is turned into Other, which SaveToModel
                                // then skips.
                                if (chDat.Value.UnitAdrs[err.Key].Count == 0)
                                {
                                    chDat.Value.UnitAdrs.Remove(err.Key);
                                }
                                if (chDat.Value.UnitAdrs.Count == 0)
                                {
                                    chDat.Value.UnitKind = UnitKindList.Other;
                                }
                                boOutAir = true;
                                break;
                            }
                        }
                        if(boOutAir)
                        {
                            break;
                        }
                    }

                }
            }
        }

        /// <summary>
        /// 設定済みの割り当て情報を取得が行えます。
        /// </summary>
        /// <param name="subno">検針ユニットのサブCCの管理番号</param>
        /// <param name="mcpAdr">検針ユニットのアドレス</param>
        /// <param name="chNo">チャンネル番号</param>
        /// <returns></returns>
        public SortedDictionary<int, List<int>> GetSelectAdrs(int subno, int mcpAdr, int chNo)
        {
            // Returned empty when no entry has this sub CC number and address or the entry lacks
            // the channel, so callers never get null.
            SortedDictionary<int, List<int>> ret = new SortedDictionary<int, List<int>>();
            MeasureUnitData mcpUnit = this.MCpUnitDatas.FirstOrDefault(u => u.CCSubNo == subno && u.Address == mcpAdr);
            if (mcpUnit != null && mcpUnit.Channels.ContainsKey(chNo))
            {
                // The SortedDictionary itself is new, but its List<int> values are the channel's
                // own lists, so editing one of them changes the channel's assignment.
                ret = new SortedDictionary<int, List<int>>(mcpUnit.Channels[chNo].UnitAdrs);
            }
            return ret;
        }

        /// <summary>
        /// 割り当て範囲をセットします。
        /// </summary>
        /// <param name="subno">検針ユニットのサブCCの管理番号</param>
        /// <param name="mcpAdr">検針ユニットのアドレス</param>
        /// <param name="chNo">チャンネル番号</param>
        /// <param name="selAdrs">アドレス値</param>
        public void SetSelectAdrs(int subno, int mcpAdr, int chNo, SortedDictionary<int,List<int>> selAdrs)
        {
            // Sub CC numbers with an empty list are left out, so UnitAdrs never keeps a key with
            // no addresses; the non-empty lists are stored as passed, not copied.
            SortedDictionary<int, List<int>> ret = new SortedDictionary<int, List<int>>();
            MeasureUnitData mcpUnit = this.MCpUnitDatas.FirstOrDefault(u => u.CCSubNo == subno && u.Address == mcpAdr);
            // An unknown unit or channel leaves everything unchanged.
            if (mcpUnit != null && mcpUnit.Channels.ContainsKey(chNo))
            {
                MeasureChannelData mcpChannel = mcpUnit.Channels[chNo];

                foreach (var pair in selAdrs)
                {
                    if (pair.Value.Count > 0)
                    {
                        ret.Add(pair.Key, pair.Value);
                    }
                }
                // UnitKind is left as it was, even when ret ends up empty.
                mcpChannel.UnitAdrs = ret;
            }
        }

        /// <summary>
        /// <paramref name="ccNo">サブCC管理番号</paramref>が設定できる<paramref name="ccNo"/>のサブCCであるかを判定
        /// </summary>
        /// <param name="ccNo">検針ユニットのサブCCの管理番号</param>
        /// <returns>指定された<paramref name="ccNo"/>のサブCC番号が設定可能ならtrue</returns>
        public bool CheckEnableCC(int ccNo)
        {
            // Valid numbers are exactly the current parent CC's sub CC numbers; the list is
            // rebuilt on every call.
            return GetEnableSubCC().Contains(ccNo);
        }

        /// <summary>
        /// <paramref name="adr">アドレス</paramref> が設定できる室内機アドレスであるかを判定
        /// </summary>
        /// <param name="adr">検針ユニットのチャンネルに設定するユニットのアドレス</param>
        /// <param name="mcpSubNo">検針ユニットのサブCCの管理番号</param>
        /// <param name="mcpAdr">検針ユニットのアドレス</param>
        /// <param name="ch">検針ユニットのチャンネル番号</param>
        /// <param name="adrSubNo">Addressのサブネットの管理番号</param>
        /// <returns>指定された<paramref name="adr"/>の室内機アドレスが割り当て可能ならtrue</returns>
        public bool CheckEnableIndoorAdr(int mcpSubNo, int mcpAdr, int ch, int adrSubNo, int adr)
        {
            // The address is looked up in the CC of adrSubNo, which may differ from the meter
            // unit's own sub CC given by mcpSubNo.
            CC subCc = m_currentCc.GetSystemCc(adrSubNo);

            // アドレスの室内機が割り当て設定可能かどうか
            UnitGroup selGroup = null;
            // selGroup is the first unit group of that sub CC whose IndoorUnits include adr. Null
            // means adr is in no group, which the code treats as a TA.
            foreach (var ug in subCc.Group.UnitGroupSettings)
            {
                if (ug.IndoorUnits.FirstOrDefault(u => u.Address == adr) != null)
                {
                    selGroup = ug;
                    break;
                }
            }

            // 同じ室内機TAの割り当てが存在しないかを判定
            foreach (var fdata in MCpUnitDatas)
            {
                foreach (var chdat in fdata.Channels)
                {
                    // The channel being edited is skipped, so the addresses it already holds do
                    // not count as conflicts with themselves.
                    if (fdata.CCSubNo == mcpSubNo && fdata.Address == mcpAdr && chdat.Key == ch)
                    {
                        // 検針ユニットが、自分自身ならば除外して考える
                        continue;
                    }

                    foreach (var pair in chdat.Value.UnitAdrs)
                    {
                        // A duplicate is tolerated only when adr belongs to a
                        // RepresentativeIndoorUnitControl group, the mode is not OutDoorTemp, and
                        // the other channel is not Indoor. For example, an address already on one
                        // channel as Outdoor can still be chosen here.
                        if (pair.Key == adrSubNo && pair.Value.Contains(adr))
                        {
                            // 室内機TAと室内機に設定されている場合は、選択対象として禁止する
                            // 室外機統括に空調代表室内機を設定している
                            // 空調代表室内機制御を行いたくない
                            // 使用料を計算する
                            // 空調代表室内機以外を選択している
                            // で、無効化とする
                            if (selGroup == null)
                            {
                                // TAの場合は、割り当て禁止とする
                                return false;
                            }
                            else if (selGroup.GroupType != Group.GroupTypeList.RepresentativeIndoorUnitControl)
                            {
                                // 通常室内機ならば、割り当て禁止とする
                                return false;
                            }
                            else if (m_currentCc.Charge.ApportionSetting.ACtrlPowerType == ApportionSetting.ACtrlPowerTypeList.OutDoorTemp)
                            {
                                // 空調代表室内機で外気温オンならば、割り当て禁止とする
                                return false;
                            }
                            else if (chdat.Value.UnitKind == UnitKindList.Indoor)
                            {
                                // 既に室内機として割り当て済みならば、割り当て禁止とする
                                return false;
                            }
                        }
                    }
                }
            }


            // With no conflict, a grouped address is accepted only if its group's GroupAttribute
            // type implements IUnitMeasureIndoor. A representative group is still refused under
            // OutDoorTemp.
            if (selGroup != null)
            {
                // 室内機統括の場合
                if (typeof(IUnitMeasureIndoor).IsAssignableFrom(selGroup.GroupAttribute) == false)
                {
                    return false;
                }
                if (m_currentCc.Charge.ApportionSetting.ACtrlPowerType == ApportionSetting.ACtrlPowerTypeList.OutDoorTemp && selGroup.GroupType == Group.GroupTypeList.RepresentativeIndoorUnitControl)
                {
                    return false;
                }
                return true;
            }
            else
            {
                // TAの場合は、システムのチェックを行う
                if (subCc.RefSystem.FindByUnitAddress(adr) == null)
                {
                    // An ungrouped address must belong to a RefSystem of its sub CC to be
                    // accepted.
                    return false;
                }
            }

            return true;
        }


        /// <summary>
        /// <paramref name="adr">室外機アドレスが設定できる室外機であるかを判定</paramref>
        /// </summary>
        /// <param name="adr">検針ユニットのチャンネルに設定するユニットのアドレス</param>
        /// <param name="mcpSubNo">検針ユニットのサブCCの管理番号</param>
        /// <param name="mcpAdr">検針ユニットのアドレス</param>
        /// <param name="ch">検針ユニットのチャンネル番号</param>
        /// <param name="adrSubNo">Addressのサブネットの管理番号</param>
        /// <returns>指定された<paramref name="adr"/>の室外機アドレスが割り当て可能ならtrue</returns>
        public bool CheckEnableOutdoorAdr(int mcpSubNo, int mcpAdr, int ch, int adrSubNo, int adr, int? selSubNo, int? selAdrNo)
        {
            // Same group lookup as in the indoor check: a null selGroup means adr is in no unit
            // group of its sub CC.
            CC subCc = m_currentCc.GetSystemCc(adrSubNo);

            // アドレスの室内機が割り当て設定可能かどうか
            UnitGroup selGroup = null;
            foreach (var ug in subCc.Group.UnitGroupSettings)
            {
                if (ug.IndoorUnits.FirstOrDefault(u => u.Address == adr) != null)
                {
                    selGroup = ug;
                    break;
                }
            }

            // When both selSubNo and selAdrNo are given, they name an address already chosen for
            // this channel. Its HVRF state is recorded so the candidate can be matched against it.
            // If either is null, no HVRF comparison is made.
            bool boHvrfFlag = false;
            bool boSettingHvrfFlag = false;
            if(selSubNo.HasValue && selAdrNo.HasValue)
            {
                boSettingHvrfFlag = true;
                // Example: if the chosen address is an HVRF unit, a parent-unit candidate that is
                // not HVRF returns false, and the reverse case also returns false.
                boHvrfFlag = m_currentCc.GetSystemCc(selSubNo.Value).RefSystem.IsHVRFUnit(selAdrNo.Value);
            }

            // 同じ室内機TAの割り当てが存在しないかを判定
            foreach (var fdata in MCpUnitDatas)
            {
                foreach (var chdat in fdata.Channels)
                {
                    if (fdata.CCSubNo == mcpSubNo && fdata.Address == mcpAdr && chdat.Key == ch)
                    {
                        // 検針ユニットが、自分自身ならば除外して考える
                        continue;
                    }

                    foreach (var pair in chdat.Value.UnitAdrs)
                    {
                        // Here a duplicate is refused for an ungrouped address, for a
                        // non-representative group, or when the other channel is already Outdoor.
                        // A representative unit assigned elsewhere as Indoor stays selectable.
                        if (pair.Key == adrSubNo && pair.Value.Contains(adr))
                        {
                            // 室内機TAと室内機に設定されている場合は、選択対象として禁止する
                            if (selGroup == null)
                            {
                                // TAの場合は、割り当て禁止とする
                                return false;
                            }
                            else if (selGroup.GroupType != Group.GroupTypeList.RepresentativeIndoorUnitControl)
                            {
                                // 通常室内機ならば、割り当て禁止とする
                                return false;
                            }
                            else if (chdat.Value.UnitKind == UnitKindList.Outdoor)
                            {
                                // 室内機統括はチャンネル毎に室内機、室外機の検針関係が禁止とする
                                return false;
                            }
                        }
                    }
                }
            }

            // upOut is the RefSystem that holds adr in the address's own sub CC.
            RefSystem upOut = subCc.RefSystem.FindByUnitAddress(adr);
            if (upOut == null)
            {
                // 同じ室内機が室内機統括に存在するかをチェックする、繋がっていない室外機の場合
                foreach (UnitGroup selGroup2 in subCc.Group.UnitGroupSettings)
                {
                    // With no RefSystem, adr is accepted only as a unit of a representative
                    // indoor-unit group. This lets such a unit be chosen for an outdoor channel.
                    if (selGroup2.GroupType == Group.GroupTypeList.RepresentativeIndoorUnitControl)
                    {
                        if (selGroup2.Units.FirstOrDefault(u => u.Address == adr) != null)
                        {
                            return true;
                        }
                    }
                }
                return false;
            }
            else if (upOut.ParentUnit.Address != adr)
            {
                // 設定できるのは、親機の機器のみ
                return false;
            }
            else if (boSettingHvrfFlag == true )
            {
                // HVRFユニットかどうかが異なるものは混在できない
                return subCc.RefSystem.IsHVRFUnit(adr) == boHvrfFlag;
            }

            // Reached by a parent unit when no selection was given.
            return true;
        }

        /// <summary>
        /// <paramref name="adr">アドレスが設定できるポンプユニットであるかを判定</paramref>
        /// </summary>
        /// <param name="adr">検針ユニットのチャンネルに設定するユニットのアドレス</param>
        /// <param name="mcpSubNo">検針ユニットのサブCCの管理番号</param>
        /// <param name="mcpAdr">検針ユニットのアドレス</param>
        /// <param name="ch">検針ユニットのチャンネル番号</param>
        /// <param name="adrSubNo">Addressのサブネットの管理番号</param>
        /// <returns>指定された<paramref name="adr"/>のポンプユニットアドレスが割り当て可能ならtrue</returns>
        public bool CheckEnablePumpUnitAdr(int mcpSubNo, int mcpAdr, int ch, int adrSubNo, int adr)
        {
            // The RefSystem lookup below uses the CC of adrSubNo.
            CC subCc = m_currentCc.GetSystemCc(adrSubNo);

            // 同じアドレスの割り当てが存在しないかを判定
            foreach (var fdata in MCpUnitDatas)
            {
                foreach (var chdat in fdata.Channels)
                {
                    if (fdata.CCSubNo == mcpSubNo && fdata.Address == mcpAdr && chdat.Key == ch)
                    {
                        // 検針ユニットが、自分自身ならば除外して考える
                        continue;
                    }

                    foreach (var pair in chdat.Value.UnitAdrs)
                    {
                        if (pair.Key == adrSubNo && pair.Value.Contains(adr))
                        {
                            // 他のチャンネルに割り当て済みのものは指定できない
                            return false;
                        }
                    }
                }
            }

            // Accepted only when adr is found in a RefSystem of its sub CC and is one of that
            // RefSystem's Pumps; every other case returns false.
            RefSystem upOut = subCc.RefSystem.FindByUnitAddress(adr);
            if (upOut != null)
            {
                // ポンプユニットのアドレスならば、設定できる
                if (upOut.Pumps.FirstOrDefault(u => u.Address == adr) != null)
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 割り当て可能な<see cref="ISTool.GUI.FormData.MeasureUnitData.CCSubNo"/>を取得します。
        /// </summary>
        /// <returns>割り当て可能なCCSubNo</returns>
        public List<int> GetEnableSubCC()
        {
            // Numbers follow SubCcs order.
            List<int> ret = new List<int>();
            // as ParentCC gives null for any other CC type, so the current CC must be a ParentCC
            // before this is called.
            foreach (SubCC c in (m_currentCc as ParentCC).SubCcs)
            {
                ret.Add(c.CcSubNo);
            }
            return ret;
        }

    }


    /// <summary>
    /// 検針ユニットのチャンネル設定情報クラス
    /// </summary>
    public class MeasureChannelData
    {
        /// <summary>
        /// Set by the constructor and replaced by the model channel's No in LoadFromModel.
        /// </summary>
        public int ChannelNo { get; private set; }

        /// <summary>
        /// Connection info found for the loaded channel. It stays null until LoadFromModel finds
        /// one, and its runtime type then decides UnitKind.
        /// </summary>
        private CcModel.WhmConnectionInfo m_chData;

        /// <summary>
        /// The shared meter connection setting. It supplies connection info on load and receives
        /// the new connections on save.
        /// </summary>
        private CcModel.MeterConnectionSetting m_mcModel;

        private string m_name;

        /// <summary>
        /// Up to ten addresses go on one display line. Both display methods use this value, so the
        /// sub CC column and the address column line up.
        /// </summary>
        private const int DISP_MAX_ADRS = 10;

        /// <summary>
        /// 表示名
        /// </summary>
        public string Name
        {
            get { return m_name; }
            set
            {
                m_name = value == null ? string.Empty : value;
            }
        }

        /// <summary>
        /// ユニットの種類
        /// 室内機/室外機
        /// </summary>
        public UnitKindList UnitKind { get; set; }

        /// <summary>
        /// チャンネルに設定する内機ユニットのアドレス
        /// </summary>
        public SortedDictionary<int, List<int>> UnitAdrs { get; set; }

        /// <summary>
        /// そもそも存在しているか
        /// </summary>
        public bool IsExistCh { get; private set; }

        /// <summary>
        /// チャンネルの有効/無効
        /// </summary>
        public bool IsEnableCh { get; private set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="chNo">チャンネル番号</param>
        /// <param name="mcModel">検針情報モデル</param>
        public MeasureChannelData(int chNo, MeterConnectionSetting mcModel)
        {
            m_mcModel = mcModel;
            ChannelNo = chNo;
            // Initialize puts every property in its empty state, which is also what a channel
            // keeps when LoadFromModel gets null.
            Initialize();
        }

        /// <summary>
        /// 初期化
        /// </summary>
        public void Initialize()
        {
           Name = string.Empty;
            UnitKind = UnitKindList.Other;
            UnitAdrs = new SortedDictionary<int, List<int>>();
            IsExistCh = false;
            IsEnableCh = false;
        }

        /// <summary>
        /// モデル情報からチャンネルの設定を取得します
        /// </summary>
        /// <param name="chData">チャンネルデータモデル</param>
        public void LoadFromModel(CcModel.MCpCh chData)
        {
            // A null channel keeps the defaults: not existing, not enabled, Other, and no
            // addresses.
            if (chData == null)
            {
                return;
            }
            
            this.m_chData = this.m_mcModel.Get(chData);
            this.IsExistCh = true;
            // Enabled follows the channel's own unit: only kWh channels count, and
            // ExistsUnselectedAdrs checks this flag before reporting anything.
            if(chData.Unit == CcModel.MCpCh.UnitType.kWh)
            {
                this.IsEnableCh = true;
            }
            this.ChannelNo = chData.No;
            this.Name = chData.Name;
            // The kind stays Other when no connection info exists, when its meter unit is not kWh,
            // or when it holds no units.
            this.UnitKind = UnitKindList.Other;

            if(this.m_chData == null)
            {
                return;
            }
            else if(this.m_chData.Whm.Unit == CcModel.MCpCh.UnitType.kWh)
            {
                if (this.m_chData.Units.Count() > 0)
                {
                    // The runtime type of the connection info picks the kind. Any type other than
                    // the IC and PU ones is treated as Outdoor.
                    if(this.m_chData is CcModel.WhmIcConnectionInfo)
                    {
                        this.UnitKind = UnitKindList.Indoor;
                    }
                    else if(this.m_chData is CcModel.WhmPuConnectionInfo)
                    {
                        this.UnitKind = UnitKindList.PumpUnit;
                    }
                    else
                    {
                        this.UnitKind = UnitKindList.Outdoor;
                    }
                }

                // Addresses are grouped by the sub CC number of each unit's parent CC and
                // appended. UnitAdrs is not cleared here, so a repeat load needs Initialize first.
                foreach (CcModel.Unit addr in this.m_chData.Units)
                {
                    if (this.UnitAdrs.ContainsKey(addr.ParentCc.CcSubNo) == false)
                    {
                        this.UnitAdrs.Add(addr.ParentCc.CcSubNo, new List<int>());
                    }
                    this.UnitAdrs[addr.ParentCc.CcSubNo].Add(addr.Address);
                }
            }
        }

        /// <summary>
        /// チャンネルモデルへ保存します
        /// </summary>
        /// <param name="ch">モデル情報</param>
        public void SaveToModel(MCpCh ch)
        {
            // An Other channel writes nothing, whatever addresses UnitAdrs still holds.
            if (this.UnitKind == UnitKindList.Other)
            {
                return;
            }

            foreach(var pair in this.UnitAdrs)
            {
                // Each address is resolved in the CC of its own sub number, reached through the
                // channel's parent meter unit and its parent CC. Addresses with no matching unit
                // are skipped.
                CC cc = ch.ParentMc.ParentCc.GetSystemCc(pair.Key);
                foreach(var adr in pair.Value)
                {
                    var addr = cc.Units.Find<Unit>(adr);
                    if(addr != null)
                    {
                        // Outdoor goes to the final branch, as does any kind other than Indoor and
                        // PumpUnit.
                        if (this.UnitKind == UnitKindList.Indoor)
                        {
                            this.m_mcModel.AddIcConnection(ch, addr);
                        }
                        else if (this.UnitKind == UnitKindList.PumpUnit)
                        {
                            this.m_mcModel.AddPuConnection(ch, addr);
                        }
                        else
                        {
                            this.m_mcModel.AddOcConnection(ch, addr);
                        }
                    }
                }
            }

        }

        /// <summary>
        /// <paramref name="fdatOther"/>と中身を比較します
        /// </summary>
        /// <param name="fdatOther">比較対象</param>
        /// <returns>比較結果</returns>
        public bool Compare(MeasureChannelData fdatOther)
        {
            // Returns true when the channels differ: a kind mismatch, or a sub CC or address
            // present on one side only.
            if (this.UnitKind != fdatOther.UnitKind)
            {
                return true;
            }

            // Both directions are checked, so an extra entry on either side counts. Example:
            // {1:[3,4]} against {1:[3]} finds 4 missing and returns true. Order and repeated
            // addresses do not matter, since only Contains is used.
            foreach (var pair in this.UnitAdrs)
            {
                if(fdatOther.UnitAdrs.ContainsKey(pair.Key) == false)
                {
                    return true;
                }

                foreach(var inAdr in pair.Value)
                {
                    if(fdatOther.UnitAdrs[pair.Key].Contains(inAdr) == false)
                    {
                        return true;
                    }
                }
            }

            foreach (var pair in fdatOther.UnitAdrs)
            {
                if (this.UnitAdrs.ContainsKey(pair.Key) == false)
                {
                    return true;
                }

                foreach (var inAdr in pair.Value)
                {
                    if (this.UnitAdrs[pair.Key].Contains(inAdr) == false)
                    {
                        return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// 画面表示用のサブ系統の文字列を作成する
        /// </summary>
        /// <returns></returns>
        public string DispSubNoListString()
        {
            List<string> tmpStr = new List<string>();
            foreach(var pair in this.UnitAdrs)
            {
                // One label per sub CC, followed by blank entries, so the label column has as many
                // lines as DispAdrsNoListString prints for that sub CC.
                tmpStr.Add(StringCreator.CreateSubCCDisplay(pair.Key));
                // lineCount is the ceiling of Count / 10. For 23 addresses it is 2 plus 1 for the
                // remainder, giving 3 lines: the label and 2 blanks.
                int lineCount = pair.Value.Count / DISP_MAX_ADRS;
                if (pair.Value.Count % DISP_MAX_ADRS > 0)
                {
                    lineCount++;
                }
                for (int num = 2; num <= lineCount; num++)
                {
                    tmpStr.Add("");
                }
            }

            // Uses the same "\r\n" argument as the address column, so the two strings line up line
            // for line.
            return StringCreator.CreateNoList(tmpStr, "\r\n");
        }

        /// <summary>
        /// 画面表示用のアドレスの文字列を作成する
        /// </summary>
        /// <returns></returns>
        public string DispAdrsNoListString()
        {
            List<string> tmpStr = new List<string>();
            foreach (var pair in this.UnitAdrs)
            {
                List<int> tmpAdrs = new List<int>();
                foreach (var adr in pair.Value)
                {
                    // Addresses are cut into lines of ten. For 23 addresses the lines hold 10, 10
                    // and 3; the last one is flushed after the loop.
                    tmpAdrs.Add(adr);
                    if (tmpAdrs.Count >= DISP_MAX_ADRS)
                    {
                        tmpStr.Add(StringCreator.CreateAdrsString(tmpAdrs, DISP_MAX_ADRS));
                        tmpAdrs.Clear();
                    }
                }
                if (tmpAdrs.Count > 0)
                {
                    tmpStr.Add(StringCreator.CreateAdrsString(tmpAdrs, DISP_MAX_ADRS));
                }
            }

            // Each sub CC's lines follow the previous one in UnitAdrs key order, which matches the
            // labels from DispSubNoListString.
            return StringCreator.CreateNoList(tmpStr, "\r\n");
        }


    }
}
