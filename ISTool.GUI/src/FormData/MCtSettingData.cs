using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// Form-side working copy of the MCt units and the Temp mail settings of one CC, edited apart
    /// from the model and written back by SaveToModel. LoadFromModel must run first, because
    /// SaveToModel, CheckChanged, CheckEnableAdr and StartUpdateSensorValue all read m_currentCc,
    /// which is only set there.
    /// </summary>
    public class MCtSettingData
    {
        // ---------- public ----------
        public const int MCT_MAX = 50;
        /// <summary>
        /// Cap on the send-address list, kept by LoadFromModel and by both AddSendMailAddress
        /// overloads.
        /// </summary>
        public const int MCT_MAX_MAILADDRESS = 10;

        /// <summary>
        /// Yields every slot, including the padding slots whose Address is null.
        /// </summary>
        public IEnumerable<MCtUnitData> MCtUnitDatas
        {
            get { return m_fdatMCts.AsEnumerable(); }
        }

        public string MailTitle { get; set; }
        public IEnumerable<string> SendMailAddress
        {
            get { return m_sendMailAddress; }
        }

        /// <summary>
        /// The second model from ctlModel.CreateCcModel is used only by StartUpdateSensorValue, so
        /// units added for monitoring never enter m_model.
        /// </summary>
        public MCtSettingData(CcData model)
        {
            this.m_model = model;
            this.m_model_forSensorMonitor = ctlModel.CreateCcModel();
            this.MailTitle = "";
        }

        public void LoadFromModel(CcID_form ccNo)
        {
            m_currentCc = m_model.FindCC((CcID)ccNo);

            // Existing MCt units fill the first slots in Units order, then empty slots pad up to
            // MCT_MAX. Example: 3 units give i from 4 to 50, adding 47 empties for 50 slots; with
            // more than MCT_MAX units no padding is added and the list is longer than 50.
            this.m_fdatMCts = new List<MCtUnitData>();
            foreach (MCt m in m_currentCc.Units.Where(u => u is MCt))
            {
                this.m_fdatMCts.Add(new MCtUnitData(m));
            }
            for (int i = m_fdatMCts.Count + 1; i <= MCT_MAX; i++)
            {
                this.m_fdatMCts.Add(new MCtUnitData(null));
            }

            //MailTitle・SendMailAddress
            int max = 0;
            MailTypeSetting mailSet = m_currentCc.Mail.Get(MailSetting.TypeList.Temp);
            if (mailSet != null)
            {
                this.MailTitle = mailSet.MailTitle;
                m_sendMailAddress.Clear();
                foreach (string address in mailSet.SendMailAddress)
                {
                    if(max>= MCT_MAX_MAILADDRESS)
                    {
                        break;
                    }
                    max++;
                    m_sendMailAddress.Add(address);
                }
            }
            else
            {
                this.MailTitle = "";
                m_sendMailAddress.Clear();
            }
        }
        public void SaveToModel()
        {
            // All MCt units are removed and only slots passing hasSetting are re-added, so a slot
            // with an address but every channel Nouse deletes that unit. Address.Value cannot
            // throw here because hasSetting returns false for a null Address.
            m_currentCc.Units.RemoveWhere(u => u is MCt);
            foreach (MCtUnitData munit in m_fdatMCts)
            {
                if (munit.hasSetting())
                {
                    MCt mc = (MCt)m_currentCc.Units.Add(typeof(MCt), munit.Address.Value);
                    munit.SaveToModel(mc);
                }
            }

            // Creates the Temp mail type when absent, then replaces its whole address list with
            // the form's list.
            MailTypeSetting mailSet = m_currentCc.Mail.Get(MailSetting.TypeList.Temp);
            if (mailSet == null)
            {
                mailSet = m_currentCc.Mail.Add(MailSetting.TypeList.Temp);
            }
            mailSet.MailTitle = this.MailTitle;
            mailSet.ClearSendMailAddress();
            mailSet.AddSendMailAddress(m_sendMailAddress);

            // Runs after both units and mail have been written to m_currentCc.
            m_currentCc.CompModelForMCtSetting();
        }

        /// <summary>
        /// Loads a fresh instance from the same model and compares it with this one; true means the
        /// form differs from what the model now holds.
        /// </summary>
        public Boolean CheckChanged()
        {
            MCtSettingData readData = new MCtSettingData(this.m_model);
            readData.LoadFromModel((CcID_form)this.m_currentCc.ID);
            return !this.Compare(readData);
        }

        /// <summary>
        /// Slots are compared by position, only up to this list's count, so extra slots in
        /// fdatOther are ignored. Addresses are compared by count and mutual containment, so order
        /// does not matter: [a,b] equals [b,a], and [a,a,b] also equals [a,b,b].
        /// </summary>
        public bool Compare(MCtSettingData fdatOther)
        {
            for (int index = 0; index < m_fdatMCts.Count; index++)
            {
                MCtUnitData fdat = m_fdatMCts[index];
                if (index >= fdatOther.m_fdatMCts.Count)
                {
                    return false;
                }
                if (!fdat.Compare(fdatOther.m_fdatMCts[index]))
                {
                    return false;
                }
            }

            //メールアドレス
            if (!fdatOther.MailTitle.Equals(this.MailTitle))
            {
                return false;
            }
            if (fdatOther.m_sendMailAddress.Count() != this.m_sendMailAddress.Count())
            {
                return false;
            }
            foreach (String addr in fdatOther.m_sendMailAddress)
            {
                if (!this.m_sendMailAddress.Contains(addr))
                {
                    return false;
                }
            }
            foreach (String addr in this.m_sendMailAddress)
            {
                if (!fdatOther.m_sendMailAddress.Contains(addr))
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Returns false when a non-MCt unit in the CC already uses checkAdr, or when any form slot
        /// already holds it. The second check reads the form slots, not the model, so an address
        /// cleared in the form counts as free, while re-entering a slot's own address returns
        /// false.
        /// </summary>
        public bool CheckEnableAdr(int checkAdr)
        {
            //他機器と重複時はNG
            if(m_currentCc.Units.Contains(u => (u.Address == checkAdr && !(u is MCt))))
            {
                return false;
            }

            //既に割り当てられていたら使えない(子機と重複は出来ないのでOK)
            if (MCtUnitDatas.Count(u => u.Address == checkAdr) > 0)
            {
                return false;
            }

            return true;
        }


        /// <summary>
        /// Mirrors the current CC into the monitor model, making sure an MCt at adr exists there,
        /// and starts a GetMCtValue function on that one channel. Its completion or abort removes
        /// it from monitorFuncList, sets MonitorResult on the matching form channel and calls
        /// callback. A form slot whose Address equals adr must exist, and chNo must be a channel
        /// key (1 or 2).
        /// </summary>
        public void StartUpdateSensorValue(int adr, int chNo, Action callback)
        {
            // The mirrored CC is created on the first call for this CC and reused afterwards; a
            // sub CC needs its parent created first.
            CC tmpCc = this.m_model_forSensorMonitor.FindCC(this.m_currentCc.ID);
            if (tmpCc == null)
            {
                if (this.m_currentCc is ParentCC)
                {
                    tmpCc = this.m_model_forSensorMonitor.AddParentCC(this.m_currentCc.Kind, this.m_currentCc.CcNo);
                }
                else
                {
                    CC pcc = this.m_model_forSensorMonitor.FindCC(((SubCC)this.m_currentCc).ParentCc.ID);
                    if (pcc == null)
                    {
                        pcc = this.m_model_forSensorMonitor.AddParentCC(((SubCC)this.m_currentCc).ParentCc.Kind, this.m_currentCc.CcNo);
                        pcc.CopyCommInfo(((SubCC)this.m_currentCc).ParentCc);
                    }
                    tmpCc = this.m_model_forSensorMonitor.AddSubCC(this.m_currentCc.CcNo, this.m_currentCc.CcSubNo);
                }
                tmpCc.CopyCommInfo(this.m_currentCc);
            }

            MCt m = tmpCc.Units.Find<MCt>(adr);
            if (m == null)
            {
                m = (MCt)tmpCc.Units.Add(typeof(MCt), adr);
            }
            MCtCh ch = m.GetChannel(chNo);
            // Cleared before starting so the HasValue checks in OnCompleted only see values from
            // this run.
            ch.MonitorOffset = null;
            ch.CurrentValue = null;

            MCtUnitData fdata = m_fdatMCts.FirstOrDefault(u =>
            {
                return u.Address == adr;
            });
            MCtChannelData fdatCh = fdata.Channels[chNo];

            //値取得
            IFunction f = FunctionManager.Instance.CreateFunction(Functions.GetMCtValue);
            
            // Success needs CommResult.OK for tmpCc's ID and both values present. LoadSensorValue
            // is called even on failure, copying the null values into the form.
            f.OnCompleted += (o, e) =>
            {
                lock (this.monitorFuncList)
                {
                    this.monitorFuncList.Remove((IFunc_Abortable)f);
                }

                bool setOk = true;
                var scResults = ((IFuncCommunication)f).ScCommResults;
                var res = scResults.First(cc => cc.Key.Equals(tmpCc.ID));
                setOk &= res.Value == CommResult.OK;

                //値取得(エラー時はnull)
                setOk &= ch.CurrentValue.HasValue && ch.MonitorOffset.HasValue;
                fdatCh.LoadSensorValue(ch);
                fdatCh.MonitorResult = setOk ? MonitorResult.OK : MonitorResult.Error;

                callback();
            };

            ((IFunc_Abortable)f).OnAborted += (o, e) =>
            {
                lock (this.monitorFuncList)
                {
                    this.monitorFuncList.Remove((IFunc_Abortable)f);
                }

                //エラー
                fdatCh.MonitorResult = MonitorResult.Abort;

                callback();
            };

            // Registered before Start so AbortUpdateSensorValue can reach it; every access to the
            // list takes the same lock, since both handlers remove entries.
            lock (this.monitorFuncList)
            {
                this.monitorFuncList.Add((IFunc_Abortable)f);
            }

            ((IFunc_OperateChannel)f).Start(new McChannel[] { ch });
        }

        /// <summary>
        /// Calls Abort on each function still registered; each one's OnAborted handler then sets
        /// MonitorResult.Abort and calls its callback.
        /// </summary>
        public void AbortUpdateSensorValue()
        {
            lock (monitorFuncList)
            {
                foreach (var f in this.monitorFuncList)
                {
                    f.Abort();
                }
            }
        }

        public void ClearSendMailAddress()
        {
            m_sendMailAddress.Clear();
        }
        /// <summary>
        /// At the cap the address is dropped without notice.
        /// </summary>
        public void AddSendMailAddress(string addr)
        {
            if (m_sendMailAddress.Count() < MCT_MAX_MAILADDRESS)
            {
                m_sendMailAddress.Add(addr);
            }
        }
        /// <summary>
        /// Adds only as many as still fit: with 8 held and 5 passed, Take(2) adds the first two.
        /// </summary>
        public void AddSendMailAddress(IEnumerable<string> addr)
        {
            int count = m_sendMailAddress.Count();
            if (count >= MCT_MAX_MAILADDRESS)
            {
                return;
            }
            IEnumerable<string> allowedAddr= addr.Take(MCT_MAX_MAILADDRESS - count);
            m_sendMailAddress.AddRange(allowedAddr);
        }


        // ---------- private ----------
        private CcData m_model;
        private CC m_currentCc;
        private List<MCtUnitData> m_fdatMCts = new List<MCtUnitData>();

        /// <summary>
        /// Functions started by StartUpdateSensorValue that have not yet completed or aborted.
        /// </summary>
        private List<IFunc_Abortable> monitorFuncList = new List<IFunc_Abortable>();
        private List<string> m_sendMailAddress = new List<string>();
        
        /// <summary>
        /// { 値監視用 }
        /// </summary>
        private CcData m_model_forSensorMonitor;

    }

    /// <summary>
    /// One MCt slot: a nullable address and channel data keyed 1 to CHANNEL_NUM.
    /// </summary>
    public class MCtUnitData
    {
        public const int CHANNEL_NUM = 2;

        // 電力計アドレス
        public int? Address { get; set; }
        public Dictionary<int, MCtChannelData> Channels
        {
            get { return m_channels; }
        }

        private Dictionary<int, MCtChannelData> m_channels = new Dictionary<int, MCtChannelData>();

        /// <summary>
        /// Channels 1 and 2 are created before loading, so LoadFromModel only fills existing
        /// entries; a model channel numbered outside 1..2 would throw on the dictionary lookup.
        /// </summary>
        public MCtUnitData(MCt unit)
        {
            for (int i = 1; i <= CHANNEL_NUM; i++)
            {
                this.m_channels[i] = new MCtChannelData(i);
            }
            if(unit != null)
            {
                LoadFromModel(unit);
            }
            else
            {
                this.Address = null;
            }
        }

        public void LoadFromModel(MCt unit)
        {
            this.Address = unit.Address;
            
            foreach (MCtCh ch in unit.Channels)
            {
                m_channels[ch.No].LoadFromModel(ch);
            }
        }
        
        /// <summary>
        /// Writes each channel into the unit's channel of the same number; the address is not
        /// written here, since the caller passes it to Units.Add.
        /// </summary>
        public void SaveToModel(MCt unit)
        {
            foreach(MCtChannelData chData in this.Channels.Values)
            {
                chData.SaveToModel(unit.GetChannel(chData.ChannelNo));
            }
        }

        /// <summary>
        /// Equal only when the addresses match, nulls included, and every channel of this slot
        /// matches the channel with the same key in fdatOther.
        /// </summary>
        public bool Compare(MCtUnitData fdatOther)
        {
            if (this.Address != fdatOther.Address)
            {
                return false;
            }

            foreach (KeyValuePair<int, MCtChannelData> chP in this.Channels)
            {
                if (!chP.Value.Compare(fdatOther.Channels[chP.Key]))
                {
                    return false;
                }
            }

            return  true;
        }

        /// <summary>
        /// True only when an address is set and at least one channel has a sensor type other than
        /// Nouse.
        /// </summary>
        public bool hasSetting()
        {
            if (Address == null)
            {
                return false;
            }
            foreach(MCtChannelData c in Channels.Values)
            {
                if (c.SensorType != MCtSensorType.Nouse)
                {
                    return true;
                }
            }
            return false;
        }
    }
}
