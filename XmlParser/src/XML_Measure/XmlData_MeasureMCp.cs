using System;
using System.Collections.Generic;
using static XmlParser.XML_Measure.XmlElm_Measure;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Measureノードの内容
    /// </summary>
    public class XmlData_MeasureMCp : DataIfBase
    {
        /// <summary>モニタ種別毎に属性クラス型をキーとしたテーブル</summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.Pulse1,     typeof(XmlAttr_Pulse1)},
            {MonitorValue.Pulse1MC,   typeof(XmlAttr_Pulse1MC)},
            {MonitorValue.Unit1,      typeof(XmlAttr_Unit1)},
            {MonitorValue.Pulse2,     typeof(XmlAttr_Pulse2)},
            {MonitorValue.Pulse2MC,   typeof(XmlAttr_Pulse2MC)},
            {MonitorValue.Unit2,      typeof(XmlAttr_Unit2)},
            {MonitorValue.Pulse3,     typeof(XmlAttr_Pulse3)},
            {MonitorValue.Pulse3MC,   typeof(XmlAttr_Pulse3MC)},
            {MonitorValue.Unit3,      typeof(XmlAttr_Unit3)},
            {MonitorValue.Pulse4,     typeof(XmlAttr_Pulse4)},
            {MonitorValue.Pulse4MC,   typeof(XmlAttr_Pulse4MC)},
            {MonitorValue.Unit4,      typeof(XmlAttr_Unit4)},
        };

        #region モニタ種別定義
        /// <summary>モニタ種別</summary>
        public enum MonitorValue
        {
            /// <summary>
            /// Members are grouped by kind here but by channel in tbl. Lookup goes by key, so only
            /// the key set has to match, not the order.
            /// </summary>
            Pulse1,
            Pulse2,
            Pulse3,
            Pulse4,
            Pulse1MC,
            Pulse2MC,
            Pulse3MC,
            Pulse4MC,
            Unit1,
            Unit2,
            Unit3,
            Unit4,
        }

        /// <summary>モニタアドレス設定プロパティ</summary>
        public int Address
        {
            // The device number is not a MonitorValue member and is handled by its own property.
            get => base.get<XmlAttr_Address>().Value;
            set => base.set(new XmlAttr_Address() { Value = value });
        }

        /// <summary>センサ1検出値プロパティ</summary>
        public double? Pulse1
        {
            // Pulse holds the detected value and Pulse1MC the separate value used for correction.
            // Both are nullable and independent of each other.
            get => base.get<XmlAttr_Pulse1>().Value;
            set => base.set(new XmlAttr_Pulse1() { Value = value });
        }

        /// <summary>センサ1補正用検出値プロパティ</summary>
        public double? Pulse1MC
        {
            get => base.get<XmlAttr_Pulse1MC>().Value;
            set => base.set(new XmlAttr_Pulse1MC() { Value = value });
        }

        /// <summary>センサ1単位プロパティ</summary>
        public UnitValues Unit1
        {
            // The unit is an enum, so unlike the pulse values it cannot be set to null through
            // this property.
            get => base.get<XmlAttr_Unit1>().Value;
            set => base.set(new XmlAttr_Unit1() { Value = value });
        }

        /// <summary>センサ2検出値プロパティ</summary>
        public double? Pulse2
        {
            get => base.get<XmlAttr_Pulse2>().Value;
            set => base.set(new XmlAttr_Pulse2() { Value = value });
        }

        /// <summary>センサ2補正用検出値プロパティ</summary>
        public double? Pulse2MC
        {
            get => base.get<XmlAttr_Pulse2MC>().Value;
            set => base.set(new XmlAttr_Pulse2MC() { Value = value });
        }

        /// <summary>センサ2単位プロパティ</summary>
        public UnitValues Unit2
        {
            get => base.get<XmlAttr_Unit2>().Value;
            set => base.set(new XmlAttr_Unit2() { Value = value });
        }

        /// <summary>センサ3検出値プロパティ</summary>
        public double? Pulse3
        {
            get => base.get<XmlAttr_Pulse3>().Value;
            set => base.set(new XmlAttr_Pulse3() { Value = value });
        }

        /// <summary>センサ3補正用検出値プロパティ</summary>
        public double? Pulse3MC
        {
            get => base.get<XmlAttr_Pulse3MC>().Value;
            set => base.set(new XmlAttr_Pulse3MC() { Value = value });
        }

        /// <summary>センサ3単位プロパティ</summary>
        public UnitValues Unit3
        {
            get => base.get<XmlAttr_Unit3>().Value;
            set => base.set(new XmlAttr_Unit3() { Value = value });
        }

        /// <summary>センサ4検出値プロパティ</summary>
        public double? Pulse4
        {
            get => base.get<XmlAttr_Pulse4>().Value;
            set => base.set(new XmlAttr_Pulse4() { Value = value });
        }

        /// <summary>センサ4補正用検出値プロパティ</summary>
        public double? Pulse4MC
        {
            get => base.get<XmlAttr_Pulse4MC>().Value;
            set => base.set(new XmlAttr_Pulse4MC() { Value = value });
        }

        /// <summary>センサ4単位プロパティ</summary>
        public UnitValues Unit4
        {
            get => base.get<XmlAttr_Unit4>().Value;
            set => base.set(new XmlAttr_Unit4() { Value = value });
        }
        #endregion ここまで

        #region コンストラクタ定義
        /// <summary>コンストラクタ</summary>
        /// <param name="address">アドレス指定</param>
        public XmlData_MeasureMCp(int address) : this()
        {
            // this() must run before this line so the base already holds tbl when Address is
            // written.
            Address = address;
        }

        /// <summary>コンストラクタ</summary>
        internal XmlData_MeasureMCp() : base(tbl)
        { }
        #endregion ここまで

        #region 追加メソッド
        /// <summary>Pulse値取得メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <returns>Pulse属性オブジェクトの値。指定chが範囲外の場合、ArgumentExceptionを投げる。</returns>
        public double? GetPulse(int chNo)
        {
            // Channels run from 1 to 4. Any other number throws instead of returning null, so null
            // here always means the channel has no value.
            switch (chNo)
            {
                case 1:
                    return Pulse1;
                case 2:
                    return Pulse2;
                case 3:
                    return Pulse3;
                case 4:
                    return Pulse4;
                default:
                    // The message includes the rejected chNo to help trace a bad caller.
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }

        /// <summary>Pulse値設定メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <param name="pulse">設定する値</param>
        public void SetPulse(int chNo, double? pulse)
        {
            // This writes through the PulseN property, so it stores exactly what the property
            // setter would. A null pulse is passed on as it is.
            switch (chNo)
            {
                case 1:
                    Pulse1 = pulse;
                    break;
                case 2:
                    Pulse2 = pulse;
                    break;
                case 3:
                    Pulse3 = pulse;
                    break;
                case 4:
                    Pulse4 = pulse;
                    break;
                default:
                    // An out-of-range channel throws before anything is written, so no property
                    // changes.
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }

        /// <summary>PulseMC値取得メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <returns>PulseMC属性オブジェクトの値。指定chが範囲外の場合、ArgumentExceptionを投げる。</returns>
        public double? GetPulseMC(int chNo)
        {
            // This uses the same 1-4 mapping as GetPulse. Keep the two switches in step if a
            // channel is added.
            switch (chNo)
            {
                case 1:
                    return Pulse1MC;
                case 2:
                    return Pulse2MC;
                case 3:
                    return Pulse3MC;
                case 4:
                    return Pulse4MC;
                default:
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }

        /// <summary>PulseMC値設定メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <param name="pulse">設定する値</param>
        public void SetPulseMC(int chNo, double? pulse)
        {
            // Set and Get share the channel mapping. A channel written here with value v reads
            // back as v from GetPulseMC.
            switch (chNo)
            {
                case 1:
                    Pulse1MC = pulse;
                    break;
                case 2:
                    Pulse2MC = pulse;
                    break;
                case 3:
                    Pulse3MC = pulse;
                    break;
                case 4:
                    Pulse4MC = pulse;
                    break;
                default:
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }

        /// <summary>Unit値取得メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <returns>Unit属性オブジェクトの値。指定chが範囲外の場合、ArgumentExceptionを投げる。</returns>
        public UnitValues GetUnit(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return Unit1;
                case 2:
                    return Unit2;
                case 3:
                    return Unit3;
                case 4:
                    return Unit4;
                default:
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }

        /// <summary>Unit値設定メソッド</summary>
        /// <param name="chNo">1-4の範囲でch番号を指定</param>
        /// <param name="unit">設定する値</param>
        public void SetUnit(int chNo, UnitValues unit)
        {
            // Units are stored per channel with no link to the pulse values. Changing a unit does
            // not convert Pulse or PulseMC.
            switch (chNo)
            {
                case 1:
                    Unit1 = unit;
                    break;
                case 2:
                    Unit2 = unit;
                    break;
                case 3:
                    Unit3 = unit;
                    break;
                case 4:
                    Unit4 = unit;
                    break;
                default:
                    throw new ArgumentException($"chNo({chNo}) must 1-4.");
            }
        }
        #endregion ここまで
    }
}
