/*
 * Holds the per-outdoor-unit measurement settings (a name and an enable flag) of one CC for
 * editing in a form. LoadFromModel copies each MeasureOC setting of the CC into a MeasureOCInfo
 * list, SaveToModel clears the CC's settings and re-adds one per list entry, and IsDataChanged
 * reloads from the same model to compare. LoadFromModel must run before the other instance
 * methods, which use m_currentCc.
 */
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace ISTool.GUI.FormData
{
    public class MeasureOCData
    {
        public static IEnumerable<int> OCAdrList { get { return OutdoorUnit.Addresses; } }

        public MeasureOCData(CcData model)
        {
            this.m_model = model;
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);

            // Only addresses present in the model settings get an entry, so GetMeasureOCInfo
            // returns null for any other address.
            m_fdatOcs = new List<MeasureOCInfo>();
            foreach (MeasureOC ms in m_currentCc.MeasureOC.Settings)
            {
                MeasureOCInfo oc = new MeasureOCInfo(ms.OCAdrsNo);
                oc.LoadFromModel(ms);
                m_fdatOcs.Add(oc);
            }
        }

        public void SaveToModel()
        {

            // After this the model holds exactly the list's entries, in list order.
            m_currentCc.MeasureOC.ClearAllSettings();

            foreach (var ms in m_fdatOcs)
            {
                MeasureOC o = m_currentCc.MeasureOC.Add(ms.OCAdrs);
                ms.SaveToModel(o);
            }

        }

        /// <summary>
        /// True when the form data differs from what the model currently holds.
        /// </summary>
        public Boolean IsDataChanged()
        {
            MeasureOCData readData = new MeasureOCData(this.m_model);
            readData.LoadFromModel(this.m_currentCc.ID);
            return !this.Compare(readData);
        }

        public MeasureOCInfo GetMeasureOCInfo(int ocAdr)
        {
            return m_fdatOcs.FirstOrDefault(d => d.OCAdrs == ocAdr);
        }

        /// <summary>
        /// Entries are compared by position up to this list's count, so extra entries in fdatOther
        /// are ignored.
        /// </summary>
        public bool Compare(MeasureOCData fdatOther)
        {
            for (int index = 0; index < m_fdatOcs.Count; index++)
            {
                MeasureOCInfo fdat = m_fdatOcs[index];
                if (index >= fdatOther.m_fdatOcs.Count)
                {
                    return false;
                }
                if (!fdat.Compare(fdatOther.m_fdatOcs[index]))
                {
                    return false;
                }
            }
            return true;
        }


        // ---------- private ----------
        private CcData m_model;
        private CC m_currentCc;
        private List<MeasureOCInfo> m_fdatOcs = new List<MeasureOCInfo>();


        /// <summary>
        /// One outdoor-unit entry; the address comes from the constructor and is kept by
        /// LoadFromModel, which only overwrites the name and flag.
        /// </summary>
        public class MeasureOCInfo
        {
            public int OCAdrs { get; set; }
            public string OCName { get; set; }
            public bool IsEnableMeasurement { get; set; }

            public MeasureOCInfo(int adrNo)
            {
                this.OCAdrs = adrNo;
                this.OCName = "";
                this.IsEnableMeasurement = false;
            }

            public void LoadFromModel(MeasureOC model)
            {
                this.OCName = model.OCName;
                this.IsEnableMeasurement = model.IsEnableMeasurement;
            }

            public void SaveToModel(MeasureOC model)
            {
                model.OCName = this.OCName;
                model.IsEnableMeasurement = this.IsEnableMeasurement;
            }

            public bool Compare(MeasureOCInfo fdatOther)
            {
                if (this.OCAdrs != fdatOther.OCAdrs)
                {
                    return false;
                }
                if (this.OCName != fdatOther.OCName)
                {
                    return false;
                }
                if (this.IsEnableMeasurement != fdatOther.IsEnableMeasurement)
                {
                    return false;
                }
                return true;
            }
        }

    }
}
