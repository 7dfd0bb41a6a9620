/*
 * Tracks one selected channel of a CC, stored as a nullable address and channel number.
 * GetOutTempUnitDatas collects the enabled IOutTempUnit candidates from the CC's MCt channels and
 * AHC AI contacts and sorts them. Update clears the selection when it no longer appears in that
 * list.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [System.Serializable]
    public class OutTempUnit
    {
        private CC m_currentCc;

        public int? Address { get; set; }

        public int? ChNo { get; set; }

        public OutTempUnit(CC cc)
        {
            m_currentCc = cc;
            // Both values start as null, which means nothing is selected.
            ClearOutTemp();
        }

        public void ClearOutTemp()
        {
            Address = null;
            ChNo = null;
        }

        public List<IOutTempUnit> GetOutTempUnitDatas()
        {
            List<IOutTempUnit> data = new List<IOutTempUnit>();

            // AIUnit(MCt)をチャンネル順に列挙
            var mcts = from u in m_currentCc.Units
                       where u is MCt
                       select u as MCt;
            foreach (var mct in mcts)
            {
                foreach (var ch in mct.Channels)
                {
                    var refch = ch as MCtCh;

                    // Only channels whose IsEnableUnit is true become candidates; the same test
                    // applies to AHC contacts below.
                    if ((refch as IOutTempUnit).IsEnableUnit)
                    {
                        data.Add(refch);
                    }
                }
            }


            // AIUnit(AHC.AIContact)をチャンネル順に列挙
            var ahcs = from u in m_currentCc.Units
                       where u is AHC
                       select u as AHC;
            foreach (var ahc in ahcs)
            {
                foreach (var ai in ahc.AiContacts.Contacts)
                {
                    if ((ai as IOutTempUnit).IsEnableUnit)
                    {
                        data.Add(ai);
                    }
                }
            }

            // MCt→AHCの順になっているので、ソートする
            data = data.OrderBy(c => c.Address).ThenBy(c => c.ChNo).ToList();

            return data;
        }

        public void Update()
        {
            // Nothing is checked unless both address and channel are set; a half-filled selection
            // is left unchanged.
            if (Address.HasValue)
            {
                if (ChNo.HasValue)
                {
                    var results = GetOutTempUnitDatas();
                    // Both address and channel must match one current enabled candidate for the
                    // selection to stay.
                    var select = results.Find(c => c.Address == Address && c.ChNo == ChNo);
                    if (select == null)
                    {
                        // 対象チャンネルが消えている
                        ClearOutTemp();
                        return;
                    }
                }
            }
        }
    }
}
