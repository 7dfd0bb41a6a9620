/*
 * Records which units are connected to each meter channel, keyed by MCpCh. A channel carries only
 * one connection kind: IC, OC or PU. Each Add method returns null rather than mix kinds; otherwise
 * it creates the entry on first use and adds units to its sorted set. Update moves channels to
 * their current instances and drops channels that vanished or no longer measure kWh. It also drops
 * entries left with no units. ClearAllSettings(CcID) removes one CC's units from all channels.
 */
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{

    [System.Serializable]
    public class MeterConnectionSetting
    {

        public IEnumerable<WhmConnectionInfo> Settings
        {
            get
            {
                // Returns the dictionary's live value collection, so changes to m_settings show
                // through it.
                return m_settings.Values;
            }
        }


        public IEnumerable<WhmConnectionInfo> IcSettings
        {
            get
            {
                // Filters by the runtime type of the connection info; OcSettings and PuSettings
                // split the same way.
                return m_settings.Values.Where(v => v is WhmIcConnectionInfo);
            }
        }

        public IEnumerable<WhmConnectionInfo> OcSettings
        {
            get
            {
                return m_settings.Values.Where(v => v is WhmOcConnectionInfo);
            }
        }

        public IEnumerable<WhmConnectionInfo> PuSettings
        {
            get
            {
                return m_settings.Values.Where(v => v is WhmPuConnectionInfo);
            }
        }

        /// <summary>
        /// A plain Dictionary, so Settings and the filtered views have no guaranteed order.
        /// </summary>
        private Dictionary<MCpCh, WhmConnectionInfo> m_settings = new Dictionary<MCpCh, WhmConnectionInfo>();


        public MeterConnectionSetting()
        {
        }

        public WhmConnectionInfo Get(MCpCh ch)
        {
            if (m_settings.ContainsKey(ch))
            {
                return m_settings[ch];
            }

            return null;
        }

        public void ClearAllSettings()
        {
            m_settings.Clear();
        }

        public void ClearAllSettings(CcID ccNo)
        {
            // The snapshot from ToArray lets channels be removed during the loop.
            foreach (var kv in m_settings.ToArray())
            {
                MCpCh ch = kv.Key;
                WhmConnectionInfo wci = kv.Value;

                // Removes units whose parent CC ID equals ccNo. A channel is removed only when its
                // set becomes empty, so channels still holding other CCs' units stay.
                wci.m_units.RemoveWhere(u => u.ParentCc.ID.Equals(ccNo));

                if (wci.Units.Count() == 0)
                {
                    m_settings.Remove(ch);
                }
            }
        }

        public void Remove(MCpCh ch)
        {
            m_settings.Remove(ch);
        }

        public WhmIcConnectionInfo AddIcConnection(MCpCh ch, Unit unit)
        {
            return AddIcConnection(ch, new Unit[] { unit });
        }

        public WhmIcConnectionInfo AddIcConnection(MCpCh ch, IEnumerable<Unit> units)
        {
            // A channel already bound as OC or PU is left untouched and null is returned.
            if (Get(ch) is WhmOcConnectionInfo)
            {
                return null;
            }
            else if (Get(ch) is WhmPuConnectionInfo)
            {
                return null;
            }

            WhmIcConnectionInfo wci = Get(ch) as WhmIcConnectionInfo;
            if (wci == null)
            {
                // The new info starts empty and is filled by the loop below; units that compare
                // equal collapse into one entry of the sorted set.
                wci = new WhmIcConnectionInfo(ch, new Unit[0]);
                m_settings.Add(ch, wci);
            }

            foreach (var unit in units)
            {
                wci.m_units.Add(unit);
            }


            return wci;
        }



        public WhmOcConnectionInfo AddOcConnection(MCpCh ch, Unit unit)
        {
            return AddOcConnection(ch, new Unit[] { unit });
        }

        public WhmOcConnectionInfo AddOcConnection(MCpCh ch, IEnumerable<Unit> units)
        {
            // Same rules as AddIcConnection, with IC and PU as the conflicting kinds.
            if (Get(ch) is WhmIcConnectionInfo)
            {
                return null;
            }
            else if (Get(ch) is WhmPuConnectionInfo)
            {
                return null;
            }

            WhmOcConnectionInfo woci = Get(ch) as WhmOcConnectionInfo;
            if (woci == null)
            {
                woci = new WhmOcConnectionInfo(ch, new Unit[0]);
                m_settings.Add(ch, woci);
            }

            foreach (var unit in units)
            {
                woci.m_units.Add(unit);
            }


            return woci;
        }

        public WhmPuConnectionInfo AddPuConnection(MCpCh ch, Unit unit)
        {
            return AddPuConnection(ch, new Unit[] { unit });
        }

        public WhmPuConnectionInfo AddPuConnection(MCpCh ch, IEnumerable<Unit> units)
        {
            // Same rules as AddIcConnection, with IC and OC as the conflicting kinds.
            if (Get(ch) is WhmIcConnectionInfo)
            {
                return null;
            }
            else if (Get(ch) is WhmOcConnectionInfo)
            {
                return null;
            }

            WhmPuConnectionInfo wpci = Get(ch) as WhmPuConnectionInfo;
            if (wpci == null)
            {
                wpci = new WhmPuConnectionInfo(ch, new Unit[0]);
                m_settings.Add(ch, wpci);
            }

            foreach (var unit in units)
            {
                wpci.m_units.Add(unit);
            }


            return wpci;
        }

        public void Update()
        {
            foreach (var kv in m_settings.ToArray())
            {
                MCpCh ch = kv.Key;
                WhmConnectionInfo wci = kv.Value;

                // Resolves the channel's current instance; a null result means the channel is
                // gone, so its entry is dropped.
                MCpCh nch = ch.GetCurrentInstance() as MCpCh;
                if (nch == null)
                {
                    m_settings.Remove(ch);
                    continue;
                }

                // When the current instance is not equal to the stored key, the entry moves to the
                // new key and Whm is pointed at it, keeping the key and Whm in step.
                if (!ch.Equals(nch))
                {
                    m_settings.Remove(ch);
                    m_settings.Add(nch, wci);
                    wci.Whm = nch;
                }

                // Channels whose unit is not kWh are removed. Otherwise the units are refreshed
                // through UpdateInstance with the IUnitMeasureIndoor type, and an entry left empty
                // is removed.
                if (!IsWhmChannel(nch))
                {
                    m_settings.Remove(nch);
                    continue;
                }
                else
                {
                    wci.m_units.UpdateInstance(typeof(IUnitMeasureIndoor));
                    if (wci.m_units.Count == 0)
                    {
                        m_settings.Remove(nch);
                        continue;
                    }
                }
            }
        }

        /// <summary>
        /// True only for channels whose unit is kWh.
        /// </summary>
        public static bool IsWhmChannel(MCpCh ch)
        {
            return ch.Unit == MCpCh.UnitType.kWh;
        }

    }

    [System.Serializable]
    abstract public class WhmConnectionInfo
    {
        public MCpCh Whm { get; internal set; }
        public IEnumerable<Unit> Units
        {
            get
            {
                return m_units;
            }
        }
        internal SortedSet<Unit> m_units { get; private set; }

        public WhmConnectionInfo(MCpCh whm, Unit[] units)
        {
            Whm = whm;
            m_units = new SortedSet<Unit>(units);
        }
    }


    [System.Serializable]
    public class WhmOcConnectionInfo : WhmConnectionInfo
    {
        public WhmOcConnectionInfo(MCpCh whm, Unit[] units)
            : base(whm, units)
        {
        }
    }

    [System.Serializable]
    public class WhmIcConnectionInfo : WhmConnectionInfo
    {
        public WhmIcConnectionInfo(MCpCh whm, Unit[] units)
            : base(whm, units)
        {
        }
    }

    [System.Serializable]
    public class WhmPuConnectionInfo : WhmConnectionInfo
    {
        public WhmPuConnectionInfo(MCpCh whm, Unit[] units)
            : base(whm, units)
        {
        }
    }
}
