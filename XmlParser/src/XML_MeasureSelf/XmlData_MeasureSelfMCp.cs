/*
 * Carries one self-measurement record for four pulse inputs, each with a pulse value, an MC value,
 * a unit and a name. Every property reads its attribute object through get and writes by building
 * a new attribute object of the matching XmlElm_MeasureSelf class and passing it to set. The
 * static tbl pairs each MonitorValue member with that attribute class and is handed to the base
 * constructor. The chNo methods map channels 1 to 4 onto the numbered properties and throw
 * ArgumentException for any other number.
 */
using System;
using System.Collections.Generic;
using XmlParser.XML_Measure;

namespace XmlParser.XML_MeasureSelf
{
    public class XmlData_MeasureSelfMCp : DataIfBase
    {
        /// <summary>
        /// 監視内容
        /// </summary>
        public enum MonitorValue
        {
            Pulse1,                 // パルス入力１のパルス数
            Pulse2,                 // パルス入力２のパルス数
            Pulse3,                 // パルス入力３のパルス数
            Pulse4,                 // パルス入力４のパルス数
            Pulse1MC,               // パルス入力１の機械換算値
            Pulse2MC,               // パルス入力２の機械換算値
            Pulse3MC,               // パルス入力３の機械換算値
            Pulse4MC,               // パルス入力４の機械換算値
            Unit1,                  // パルス入力１の単位
            Unit2,                  // パルス入力２の単位
            Unit3,                  // パルス入力３の単位
            Unit4,                  // パルス入力４の単位
            Name1,                  // パルス入力１の計測名
            Name2,                  // パルス入力２の計測名
            Name3,                  // パルス入力３の計測名
            Name4                   // パルス入力４の計測名
        }
        /// <summary>
        /// 監視内容と属性の関係
        /// </summary>
        private static Dictionary<Enum, Type> tbl
            = new Dictionary<Enum, Type>(){
                {MonitorValue.Pulse1,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse1)},
                {MonitorValue.Pulse1MC,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse1MC)},
                {MonitorValue.Unit1,  typeof(XmlElm_MeasureSelf.XmlAttr_Unit1)},
                {MonitorValue.Name1,  typeof(XmlElm_MeasureSelf.XmlAttr_Name1)},
                {MonitorValue.Pulse2,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse2)},
                {MonitorValue.Pulse2MC,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse2MC)},
                {MonitorValue.Unit2,  typeof(XmlElm_MeasureSelf.XmlAttr_Unit2)},
                {MonitorValue.Name2,  typeof(XmlElm_MeasureSelf.XmlAttr_Name2)},
                {MonitorValue.Pulse3,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse3)},
                {MonitorValue.Pulse3MC,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse3MC)},
                {MonitorValue.Unit3,  typeof(XmlElm_MeasureSelf.XmlAttr_Unit3)},
                {MonitorValue.Name3,  typeof(XmlElm_MeasureSelf.XmlAttr_Name3)},
                {MonitorValue.Pulse4,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse4)},
                {MonitorValue.Pulse4MC,  typeof(XmlElm_MeasureSelf.XmlAttr_Pulse4MC)},
                {MonitorValue.Unit4,  typeof(XmlElm_MeasureSelf.XmlAttr_Unit4)},
                {MonitorValue.Name4,  typeof(XmlElm_MeasureSelf.XmlAttr_Name4)}
            };

        #region プロパティ
        /// <summary>
        /// Pulse and PulseMC are nullable, so null leaves a channel without a value; each setter
        /// stores a fresh attribute object rather than changing the existing one.
        /// </summary>
        public double? Pulse1
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse1>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse1() { Value = value }); }
        }
        public double? Pulse1MC
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse1MC>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse1MC() { Value = value }); }
        }
        /// <summary>
        /// Units use the UnitValues enum from XML_Measure, the same enum the Measure element's Unit
        /// attributes convert to.
        /// </summary>
        public XML_Measure.UnitValues Unit1
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Unit1>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Unit1() { Value = value }); }
        }
        /// <summary>
        /// Channel names are plain strings, with no conversion table.
        /// </summary>
        public string Name1
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Name1>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Name1() { Value = value }); }
        }
        public double? Pulse2
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse2>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse2() { Value = value }); }
        }
        public double? Pulse2MC
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse2MC>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse2MC() { Value = value }); }
        }
        public XML_Measure.UnitValues Unit2
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Unit2>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Unit2() { Value = value }); }
        }
        public string Name2
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Name2>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Name2() { Value = value }); }
        }
        public double? Pulse3
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse3>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse3() { Value = value }); }
        }
        public double? Pulse3MC
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse3MC>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse3MC() { Value = value }); }
        }
        public XML_Measure.UnitValues Unit3
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Unit3>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Unit3() { Value = value }); }
        }
        public string Name3
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Name3>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Name3() { Value = value }); }
        }
        public double? Pulse4
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse4>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse4() { Value = value }); }
        }
        public double? Pulse4MC
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Pulse4MC>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Pulse4MC() { Value = value }); }
        }
        public XML_Measure.UnitValues Unit4
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Unit4>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Unit4() { Value = value }); }
        }
        public string Name4
        {
            get { return get<XmlElm_MeasureSelf.XmlAttr_Name4>().Value; }
            set { set(new XmlElm_MeasureSelf.XmlAttr_Name4() { Value = value }); }
        }
        #endregion

        /// <summary>
        /// Hands tbl to the base; each of the 16 MonitorValue members appears in tbl, paired with
        /// the attribute class its property reads and writes.
        /// </summary>
        public XmlData_MeasureSelfMCp()
            : base(tbl)
        {
        }

        /// <summary>
        /// Returns the pulse value for channel chNo; e.g. GetPulse(3) returns Pulse3, which may be
        /// null, while GetPulse(0) or GetPulse(5) throw ArgumentException naming the bad number.
        /// </summary>
        public double? GetPulse(int chNo)
        {
            switch (chNo)
            {
                case 1: return Pulse1;
                case 2: return Pulse2;
                case 3: return Pulse3;
                case 4: return Pulse4;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }
        /// <summary>
        /// Writes one channel's pulse value; null is passed on to the property unchanged, and a
        /// channel number outside 1 to 4 throws before anything is written.
        /// </summary>
        public void SetPulse(int chNo, double? pulse)
        {
            switch (chNo)
            {
                case 1: Pulse1 = pulse; break;
                case 2: Pulse2 = pulse; break;
                case 3: Pulse3 = pulse; break;
                case 4: Pulse4 = pulse; break;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }

        /// <summary>
        /// Same 1-to-4 dispatch as GetPulse, over the MC values; e.g. GetPulseMC(4) returns
        /// Pulse4MC.
        /// </summary>
        public double? GetPulseMC(int chNo)
        {
            switch (chNo)
            {
                case 1: return Pulse1MC;
                case 2: return Pulse2MC;
                case 3: return Pulse3MC;
                case 4: return Pulse4MC;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }
        /// <summary>
        /// E.g. SetPulseMC(2, 1.5) sets Pulse2MC to 1.5; a channel number outside 1 to 4 throws and
        /// leaves every MC value as it was.
        /// </summary>
        public void SetPulseMC(int chNo, double? pulse)
        {
            switch (chNo)
            {
                case 1: Pulse1MC = pulse; break;
                case 2: Pulse2MC = pulse; break;
                case 3: Pulse3MC = pulse; break;
                case 4: Pulse4MC = pulse; break;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }

        /// <summary>
        /// Returns the unit of channel chNo; unlike the pulse getters, the result is a non-nullable
        /// enum value.
        /// </summary>
        public XML_Measure.UnitValues GetUnit(int chNo)
        {
            switch (chNo)
            {
                case 1: return Unit1;
                case 2: return Unit2;
                case 3: return Unit3;
                case 4: return Unit4;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }
        /// <summary>
        /// Sets one channel's unit; chNo outside 1 to 4 throws ArgumentException and leaves all
        /// units unchanged.
        /// </summary>
        public void SetUnit(int chNo, XML_Measure.UnitValues unit)
        {
            switch (chNo)
            {
                case 1: Unit1 = unit; break;
                case 2: Unit2 = unit; break;
                case 3: Unit3 = unit; break;
                case 4: Unit4 = unit; break;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }

        /// <summary>
        /// Returns channel chNo's name string, e.g. GetName(4) gives Name4; any other number than 1
        /// to 4 throws.
        /// </summary>
        public string GetName(int chNo)
        {
            switch (chNo)
            {
                case 1: return Name1;
                case 2: return Name2;
                case 3: return Name3;
                case 4: return Name4;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }
        /// <summary>
        /// Sets one channel's name by the same 1-to-4 dispatch; e.g. SetName(1, text) assigns
        /// Name1.
        /// </summary>
        public void SetName(int chNo, string name)
        {
            switch (chNo)
            {
                case 1: Name1 = name; break;
                case 2: Name2 = name; break;
                case 3: Name3 = name; break;
                case 4: Name4 = name; break;
                default: throw new ArgumentException("chNo(" + chNo + ") must 1-4.");
            }
        }
    }
}
