/*
 * Compares the stored meter-to-unit connections for the Oc, Ic and Pu unit groups with connection
 * records parsed from XML, recording each mismatch with addDiff, the stored side first and the XML
 * side second. The three methods share one shape: they return early unless apportioning is on and
 * meter connection is Use. They then report stored meter channels absent from the XML, XML meter
 * channels absent from the stored settings, and, for each stored meter channel, units found on
 * only one side. A meter channel is keyed by its cc's sub number, the meter address and the
 * channel number; a unit by its cc's sub number and address.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_Apportion;

namespace CcModel.Verify
{
    public partial class Verifier
    {
        protected void compare_OcMeasureSetting(IEnumerable<XmlData_MeterOcConnectionRecord> xml_OcApportionLists)
        {
            // Nothing is compared when apportioning is off, or when the apportion setting's meter
            // connection is not Use, so no diffs are recorded in those cases.
            if (!m_cc.UseApportion) return;

            if (m_cc.Charge.ApportionSetting.MeterConnection != ApportionSetting.MeterConnectionList.Use) return;

            // A record belongs to a stored meter channel only when cc sub number, meter address
            // and channel number all match.
            Func<MCpCh, XmlData_MeterOcConnectionRecord, bool> sameWhm = (wch, om) =>
            {
                return om.MeterAeSubNo == wch.ParentMc.ParentCc.CcSubNo && om.MeterAddress == wch.ParentMc.Address && om.MeterChannelNo == wch.No;
            };

            // Units are matched by their cc's sub number and address, so the same address under
            // two sub ccs counts as two different units.
            Func<Unit, XmlData_MeterOcConnectionRecord, bool> sameOc = (oc, om) =>
            {
                return om.ConnectedUnitAeSubNo == oc.ParentCc.CcSubNo && om.ConnectedUnitAddress == oc.Address;
            };

            // Runs for stored meter channels that no XML record lists.
            foreach (var info in m_cc.Charge.MeterConnection.OcSettings.Where(s => s.Whm != null && !xml_OcApportionLists.Any(x => sameWhm(s.Whm, x))))
            {
                // Settings with no meter channel (Whm null) are skipped in every pass, so their
                // units are never compared.
                addDiff(new DiffCode(2, 4, 1),
                        new DiffDetails((DiffDetails.CcSubNo)info.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)info.Whm.ParentMc.Address, (DiffDetails.Ch)info.Whm.No),
                        new DiffDetails());
            }

            // XML records missing any part of the meter key are left out, so the meter fields cast
            // in the diff below are never null.
            foreach (var om in xml_OcApportionLists.Where(xml => xml.MeterAeSubNo != null && xml.MeterAddress != null && xml.MeterChannelNo != null && !m_cc.Charge.MeterConnection.OcSettings.Any(s => s.Whm != null && sameWhm(s.Whm, xml))).Distinct((xm1, xm2) => xm1.MeterAeSubNo == xm2.MeterAeSubNo && xm1.MeterAddress == xm2.MeterAddress && xm1.MeterChannelNo == xm2.MeterChannelNo))
            {
                addDiff(new DiffCode(2, 4, 2),
                        new DiffDetails(),
                        new DiffDetails((DiffDetails.CcSubNo)om.MeterAeSubNo, (DiffDetails.MCpAdr)om.MeterAddress, (DiffDetails.Ch)om.MeterChannelNo));
            }

            // Only stored channels with a meter take part in the per-unit passes; XML rows for
            // channels missing from the stored settings were reported above and are not compared
            // unit by unit.
            foreach (var s in m_cc.Charge.MeterConnection.OcSettings.Where(s => s.Whm != null))
            {
                // xmlDatas is a deferred query, so it rescans the XML records each time Any or the
                // loop below enumerates it.
                var xmlDatas = xml_OcApportionLists.Where(x => sameWhm(s.Whm, x));
                // For example, a stored channel with units at addresses 3 and 4 and XML rows
                // naming only 3 yields one diff here, for unit 4.
                foreach (var oc in s.Units.Where(u => !xmlDatas.Any(x => sameOc(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 3),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)oc.ParentCc.CcSubNo, (DiffDetails.Adr)oc.Address),
                            new DiffDetails());
                }
                // The reverse check: XML rows under this channel whose unit is not among the
                // stored units are reported with the XML's unit sub number and address.
                foreach (var om in xmlDatas.Where(x => !s.Units.Any(u => sameOc(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 4),
                            new DiffDetails(),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)om.ConnectedUnitAeSubNo, (DiffDetails.Adr)om.ConnectedUnitAddress));
                }
            }
        }

        /// <summary>
        /// Mirrors compare_OcMeasureSetting for the Ic settings and records, using diff codes 5 to
        /// 8 in place of 1 to 4.
        /// </summary>
        protected void compare_IcMeasureSetting(IEnumerable<XmlData_MeterIcConnectionRecord> xml_IcApportionLists)
        {
            // Same gates as the Oc check: no apportioning, or a meter connection other than Use,
            // records nothing.
            if (!m_cc.UseApportion) return;

            if (m_cc.Charge.ApportionSetting.MeterConnection != ApportionSetting.MeterConnectionList.Use) return;

            Func<MCpCh, XmlData_MeterIcConnectionRecord, bool> sameWhm = (wch, im) =>
            {
                return im.MeterAeSubNo == wch.ParentMc.ParentCc.CcSubNo && im.MeterAddress == wch.ParentMc.Address && im.MeterChannelNo == wch.No;
            };

            Func<Unit, XmlData_MeterIcConnectionRecord, bool> sameIc = (ic, im) =>
            {
                return im.ConnectedUnitAeSubNo == ic.ParentCc.CcSubNo && im.ConnectedUnitAddress == ic.Address;
            };

            // Stored Ic channels that no XML record names are reported with an empty XML side.
            foreach (var info in m_cc.Charge.MeterConnection.IcSettings.Where(s => s.Whm != null && !xml_IcApportionLists.Any(x => sameWhm(s.Whm, x))))
            {
                addDiff(new DiffCode(2, 4, 5),
                        new DiffDetails((DiffDetails.CcSubNo)info.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)info.Whm.ParentMc.Address, (DiffDetails.Ch)info.Whm.No),
                        new DiffDetails());
            }

            // XML-only channels need all three key fields, and each repeated key yields one diff.
            foreach (var im in xml_IcApportionLists.Where(xml => xml.MeterAeSubNo != null && xml.MeterAddress != null && xml.MeterChannelNo != null && !m_cc.Charge.MeterConnection.IcSettings.Any(s => s.Whm != null && sameWhm(s.Whm, xml))).Distinct((xm1, xm2) => xm1.MeterAeSubNo == xm2.MeterAeSubNo && xm1.MeterAddress == xm2.MeterAddress && xm1.MeterChannelNo == xm2.MeterChannelNo))
            {
                addDiff(new DiffCode(2, 4, 6),
                        new DiffDetails(),
                        new DiffDetails((DiffDetails.CcSubNo)im.MeterAeSubNo, (DiffDetails.MCpAdr)im.MeterAddress, (DiffDetails.Ch)im.MeterChannelNo));
            }

            foreach (var s in m_cc.Charge.MeterConnection.IcSettings.Where(s => s.Whm != null))
            {
                var xmlDatas = xml_IcApportionLists.Where(x => sameWhm(s.Whm, x));
                // Stored units missing from this channel's XML rows are reported first, then XML
                // rows whose unit is not stored, as in the Oc pass.
                foreach (var ic in s.Units.Where(u => !xmlDatas.Any(x => sameIc(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 7),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)ic.ParentCc.CcSubNo, (DiffDetails.Adr)ic.Address),
                            new DiffDetails());
                }
                foreach (var im in xmlDatas.Where(x => !s.Units.Any(u => sameIc(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 8),
                            new DiffDetails(),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)im.ConnectedUnitAeSubNo, (DiffDetails.Adr)im.ConnectedUnitAddress));
                }
            }
        }

        /// <summary>
        /// Mirrors the Oc and Ic checks for the Pu settings and records, with diff codes 9 to 12.
        /// </summary>
        protected void compare_PuMeasureSetting(IEnumerable<XmlData_MeterPuConnectionRecord> xml_PuApportionLists)
        {
            if (!m_cc.UseApportion) return;

            if (m_cc.Charge.ApportionSetting.MeterConnection != ApportionSetting.MeterConnectionList.Use) return;

            Func<MCpCh, XmlData_MeterPuConnectionRecord, bool> sameWhm = (wch, pm) =>
            {
                return pm.MeterAeSubNo == wch.ParentMc.ParentCc.CcSubNo && pm.MeterAddress == wch.ParentMc.Address && pm.MeterChannelNo == wch.No;
            };

            Func<Unit, XmlData_MeterPuConnectionRecord, bool> samePu = (pu, pm) =>
            {
                return pm.ConnectedUnitAeSubNo == pu.ParentCc.CcSubNo && pm.ConnectedUnitAddress == pu.Address;
            };

            // Stored Pu channels missing from the XML are reported with the stored key and an
            // empty XML side.
            foreach (var info in m_cc.Charge.MeterConnection.PuSettings.Where(s => s.Whm != null && !xml_PuApportionLists.Any(x => sameWhm(s.Whm, x))))
            {
                addDiff(new DiffCode(2, 4, 9),
                        new DiffDetails((DiffDetails.CcSubNo)info.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)info.Whm.ParentMc.Address, (DiffDetails.Ch)info.Whm.No),
                        new DiffDetails());
            }

            // As in the Oc and Ic checks, duplicate meter keys are collapsed, so each meter channel
            // yields at most one diff, however many unit rows the XML lists for it.
            foreach (var pm in xml_PuApportionLists.Where(xml => xml.MeterAeSubNo != null && xml.MeterAddress != null && xml.MeterChannelNo != null && !m_cc.Charge.MeterConnection.PuSettings.Any(s => s.Whm != null && sameWhm(s.Whm, xml))).Distinct((xm1, xm2) => xm1.MeterAeSubNo == xm2.MeterAeSubNo && xm1.MeterAddress == xm2.MeterAddress && xm1.MeterChannelNo == xm2.MeterChannelNo))
            {
                addDiff(new DiffCode(2, 4, 10),
                        new DiffDetails(),
                        new DiffDetails((DiffDetails.CcSubNo)pm.MeterAeSubNo, (DiffDetails.MCpAdr)pm.MeterAddress, (DiffDetails.Ch)pm.MeterChannelNo));
            }

            foreach (var s in m_cc.Charge.MeterConnection.PuSettings.Where(s => s.Whm != null))
            {
                // Only XML rows naming this exact channel are considered, so a unit listed under
                // another channel of the same meter counts as missing here.
                var xmlDatas = xml_PuApportionLists.Where(x => sameWhm(s.Whm, x));
                foreach (var pu in s.Units.Where(u => !xmlDatas.Any(x => samePu(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 11),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)pu.ParentCc.CcSubNo, (DiffDetails.Adr)pu.Address),
                            new DiffDetails());
                }
                
                // XML units absent from the stored channel are reported with the XML's unit key
                // under the stored channel key.
                foreach (var pm in xmlDatas.Where(x => !s.Units.Any(u => samePu(u, x))))
                {
                    addDiff(new DiffCode(2, 4, 12),
                            new DiffDetails(),
                            new DiffDetails((DiffDetails.CcSubNo)s.Whm.ParentMc.ParentCc.CcSubNo, (DiffDetails.MCpAdr)s.Whm.ParentMc.Address, (DiffDetails.Ch)s.Whm.No, (DiffDetails.CcSubNo)pm.ConnectedUnitAeSubNo, (DiffDetails.Adr)pm.ConnectedUnitAddress));
                }
            }
        }
    }
}
