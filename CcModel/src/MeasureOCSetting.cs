/*
 * Keeps a measurement setting per OC address, keyed and ordered by that address. Update reconciles
 * the map with the parent CC's RefSystem. Entries whose address RefSystem.Get no longer finds are
 * removed. Every RefSystem entry whose parent unit is an OC gets a default entry if it has none.
 * Names and flags on existing entries are left as they are.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [System.Serializable]
    public class MeasureOCSetting
    {
        private CC m_parentCc;

        public IEnumerable<MeasureOC> Settings
        {
            get
            {
                return m_settings.Values.AsEnumerable();
            }
        }
        private SortedDictionary<int, MeasureOC> m_settings = new SortedDictionary<int, MeasureOC>();

        internal MeasureOCSetting(CC parent)
        {
            m_parentCc = parent;
        }

        public MeasureOC Add(int ocNo)
        {
            // Replaces any existing entry for this number with a fresh one that has an empty name
            // and measurement off.
            m_settings[ocNo] = new MeasureOC(ocNo);
            return m_settings[ocNo];
        }

        public MeasureOC Get(int ocNo)
        {
            if (m_settings.ContainsKey(ocNo))
            {
                return m_settings[ocNo];
            }

            return null;
        }

        public void ClearAllSettings()
        {
            m_settings.Clear();
        }

        public void Update()
        {
            // Keys are collected first and removed after the loop, because removing from a
            // SortedDictionary while enumerating it would throw.
            List<int> remove_keys = new List<int>();

            // 存在しないOCを除去
            foreach (var setting in m_settings)
            {
                if (m_parentCc.RefSystem.Get(setting.Key) == null)
                {
                    remove_keys.Add(setting.Key);
                }
            }

            foreach (var key in remove_keys)
            {
                m_settings.Remove(key);
            }

            // OCを割り当て
            var target = from refsystem in m_parentCc.RefSystem.Settings
                         where refsystem.ParentUnit is OC
                         select refsystem.ParentUnit.Address;

            foreach (var refsys in target)
            {
                // This check stops Add from throwing on a duplicate key when several RefSystem
                // entries share one OC address.
                if (Get(refsys) == null)
                {
                    m_settings.Add(refsys, new MeasureOC(refsys));
                }
            }
        }
    }

    [System.Serializable]
    public class MeasureOC
    {
        public int OCAdrsNo { get; private set; }
        public string OCName { get; set; }
        public bool IsEnableMeasurement { get; set; }
        public MeasureOC(int ocNo)
        {
            OCAdrsNo = ocNo;
            OCName = "";
            IsEnableMeasurement = false;
        }
    }
}
