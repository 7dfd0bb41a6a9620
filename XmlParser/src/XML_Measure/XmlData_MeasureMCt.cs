using System;
using System.Collections.Generic;
using static XmlParser.XML_Measure.XmlElm_Measure;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// Measureノードの内容
    /// </summary>
    public class XmlData_MeasureMCt : DataIfBase
    {
        /// <summary>モニタ種別毎に属性クラス型をキーとしたテーブル</summary>
        private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>()
        {
            {MonitorValue.Sensor1,      typeof(XmlAttr_Sensor1)},
            {MonitorValue.TopValue1,    typeof(XmlAttr_TopValue1)},
            {MonitorValue.MidValue1,    typeof(XmlAttr_MidValue1)},
            {MonitorValue.BottomValue1, typeof(XmlAttr_BottomValue1)},
            {MonitorValue.Offset1,      typeof(XmlAttr_Offset1)},
            {MonitorValue.AlarmHi1,     typeof(XmlAttr_AlarmHi1)},
            {MonitorValue.RecovHi1,     typeof(XmlAttr_RecovHi1)},
            {MonitorValue.AlarmLo1,     typeof(XmlAttr_AlarmLo1)},
            {MonitorValue.RecovLo1,     typeof(XmlAttr_RecovLo1)},
            {MonitorValue.SensorValue1, typeof(XmlAttr_SensorValue1)},

            {MonitorValue.Sensor2,      typeof(XmlAttr_Sensor2)},
            {MonitorValue.TopValue2,    typeof(XmlAttr_TopValue2)},
            {MonitorValue.MidValue2,    typeof(XmlAttr_MidValue2)},
            {MonitorValue.BottomValue2, typeof(XmlAttr_BottomValue2)},
            {MonitorValue.Offset2,      typeof(XmlAttr_Offset2)},
            {MonitorValue.AlarmHi2,     typeof(XmlAttr_AlarmHi2)},
            {MonitorValue.RecovHi2,     typeof(XmlAttr_RecovHi2)},
            {MonitorValue.AlarmLo2,     typeof(XmlAttr_AlarmLo2)},
            {MonitorValue.RecovLo2,     typeof(XmlAttr_RecovLo2)},
            {MonitorValue.SensorValue2, typeof(XmlAttr_SensorValue2)},
        };

        #region モニタ種別定義
        /// <summary>モニタ種別</summary>
        public enum MonitorValue
        {
            // 1ch
            Sensor1,
            /// <summary>
            /// Each member from Sensor1 to SensorValue1 is a key in tbl, so a member added here
            /// needs a matching entry there with its attribute type. Address has no member here
            /// because it is read and written through its own property.
            /// </summary>
            TopValue1,
            MidValue1,
            BottomValue1,
            Offset1,
            AlarmHi1,
            RecovHi1,
            AlarmLo1,
            RecovLo1,
            SensorValue1,
            
            // 2ch
            Sensor2,
            TopValue2,
            MidValue2,
            BottomValue2,
            Offset2,
            AlarmHi2,
            RecovHi2,
            AlarmLo2,
            RecovLo2,
            SensorValue2,
        }

        /// <summary>モニタアドレス設定プロパティ</summary>
        public int Address
        {
            // The device number is stored as an attribute like the channel values. The public
            // constructor sets it after the base has received tbl.
            get => base.get<XmlAttr_Address>().Value;
            set => base.set(new XmlAttr_Address() { Value = value });
        }

        /// <summary>1chセンサ種別プロパティ</summary>
        public SensorValues Sensor1
        {
            // The sensor type is an enum rather than a nullable number, so this property has no
            // "not set" state of its own.
            get => base.get<XmlAttr_Sensor1>().Value;
            set => base.set(new XmlAttr_Sensor1() { Value = value });
        }

        /// <summary>1chトップ設定値プロパティ</summary>
        public double? TopValue1
        {
            // Top, mid and bottom are the channel's scale points. They are nullable, so null is
            // how an unset point is passed in and out.
            get => base.get<XmlAttr_TopValue1>().Value;
            set => base.set(new XmlAttr_TopValue1() { Value = value });
        }

        /// <summary>1chミッドポイント設定プロパティ</summary>
        public double? MidValue1
        {
            get => base.get<XmlAttr_MidValue1>().Value;
            set => base.set(new XmlAttr_MidValue1() { Value = value });
        }

        /// <summary>1chボトム設定値プロパティ</summary>
        public double? BottomValue1
        {
            get => base.get<XmlAttr_BottomValue1>().Value;
            set => base.set(new XmlAttr_BottomValue1() { Value = value });
        }

        /// <summary>1chオフセット設定値プロパティ</summary>
        public double? Offset1
        {
            get => base.get<XmlAttr_Offset1>().Value;
            set => base.set(new XmlAttr_Offset1() { Value = value });
        }

        /// <summary>1chアラーム(HI)発生設定値プロパティ</summary>
        public double? AlarmHi1
        {
            // Alarm and recovery thresholds are separate values per side. This class does not
            // check how AlarmHi1 and RecovHi1, or AlarmLo1 and RecovLo1, relate to each other.
            get => base.get<XmlAttr_AlarmHi1>().Value;
            set => base.set(new XmlAttr_AlarmHi1() { Value = value });
        }

        /// <summary>1chアラーム(HI)解除設定値プロパティ</summary>
        public double? RecovHi1
        {
            get => base.get<XmlAttr_RecovHi1>().Value;
            set => base.set(new XmlAttr_RecovHi1() { Value = value });
        }

        /// <summary>1chアラーム(LO)発生設定値プロパティ</summary>
        public double? AlarmLo1
        {
            get => base.get<XmlAttr_AlarmLo1>().Value;
            set => base.set(new XmlAttr_AlarmLo1() { Value = value });
        }

        /// <summary>1chアラーム(LO)解除設定値プロパティ</summary>
        public double? RecovLo1
        {
            get => base.get<XmlAttr_RecovLo1>().Value;
            set => base.set(new XmlAttr_RecovLo1() { Value = value });
        }

        /// <summary>1ch計測値プロパティ</summary>
        public double SensorValue1 { get => base.get<XmlAttr_SensorValue1>().Value; private set => base.set(new XmlAttr_SensorValue1() { Value = value }); }

        /// <summary>2chセンサ種別プロパティ</summary>
        public SensorValues Sensor2
        {
            // The 2ch properties mirror the 1ch ones one for one. The GetXxx(chNo) methods below
            // rely on that pairing.
            get => base.get<XmlAttr_Sensor2>().Value;
            set => base.set(new XmlAttr_Sensor2() { Value = value });
        }

        /// <summary>2chトップ設定値プロパティ</summary>
        public double? TopValue2
        {
            get => base.get<XmlAttr_TopValue2>().Value;
            set => base.set(new XmlAttr_TopValue2() { Value = value });
        }

        /// <summary>2chミッドポイント設定プロパティ</summary>
        public double? MidValue2
        {
            get => base.get<XmlAttr_MidValue2>().Value;
            set => base.set(new XmlAttr_MidValue2() { Value = value });
        }

        /// <summary>2chボトム設定値プロパティ</summary>
        public double? BottomValue2
        {
            get => base.get<XmlAttr_BottomValue2>().Value;
            set => base.set(new XmlAttr_BottomValue2() { Value = value });
        }

        /// <summary>2chオフセット設定値プロパティ</summary>
        public double? Offset2
        {
            get => base.get<XmlAttr_Offset2>().Value;
            set => base.set(new XmlAttr_Offset2() { Value = value });
        }

        /// <summary>2chアラーム(HI)発生設定値プロパティ</summary>
        public double? AlarmHi2
        {
            get => base.get<XmlAttr_AlarmHi2>().Value;
            set => base.set(new XmlAttr_AlarmHi2() { Value = value });
        }

        /// <summary>2chアラーム(HI)解除設定値プロパティ</summary>
        public double? RecovHi2
        {
            get => base.get<XmlAttr_RecovHi2>().Value;
            set => base.set(new XmlAttr_RecovHi2() { Value = value });
        }

        /// <summary>2chアラーム(LO)発生設定値プロパティ</summary>
        public double? AlarmLo2
        {
            get => base.get<XmlAttr_AlarmLo2>().Value;
            set => base.set(new XmlAttr_AlarmLo2() { Value = value });
        }

        /// <summary>2chアラーム(LO)解除設定値プロパティ</summary>
        public double? RecovLo2
        {
            get => base.get<XmlAttr_RecovLo2>().Value;
            set => base.set(new XmlAttr_RecovLo2() { Value = value });
        }

        /// <summary>2ch計測値プロパティ</summary>
        public double SensorValue2 { get => base.get<XmlAttr_SensorValue2>().Value; private set => base.set(new XmlAttr_SensorValue2() { Value = value }); }
        #endregion ここまで

        #region コンストラクタ定義
        /// <summary>コンストラクタ</summary>
        /// <param name="address">アドレス指定</param>
        public XmlData_MeasureMCt(int address) : this()
        {
            // this() runs first and hands tbl to the base. Only then is Address written, so the
            // attribute is stored with the table already in place.
            Address = address;
        }

        /// <summary>コンストラクタ</summary>
        internal XmlData_MeasureMCt() : base(tbl)
        { }
        #endregion ここまで

        /// <summary>センサ取得メソッド</summary>
        public SensorValues GetSensor(int chNo)
        {
            // Channel numbers are 1-based. 0, 3 and negative values all throw, so callers must not
            // pass an array index.
            switch (chNo)
            {
                case 1:
                    return Sensor1;
                case 2:
                    return Sensor2;
                default:
                    // The message holds only the parameter name, not the rejected value.
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>トップ値取得メソッド</summary>
        public double? GetTopValue(int chNo)
        {
            // This uses the same 1/2 channel mapping as GetSensor. Null comes back when the scale
            // point has no value, not as an error.
            switch (chNo)
            {
                case 1:
                    return TopValue1;
                case 2:
                    return TopValue2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>ボトム値取得メソッド</summary>
        public double? GetBottomValue(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return BottomValue1;
                case 2:
                    return BottomValue2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>オフセット値取得メソッド</summary>
        public double? GetOffset(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return Offset1;
                case 2:
                    return Offset2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>アラームHi値取得メソッド</summary>
        public double? GetAlarmHi(int chNo)
        {
            // A null result means no threshold is set for that channel, and callers must handle it
            // apart from zero.
            switch (chNo)
            {
                case 1:
                    return AlarmHi1;
                case 2:
                    return AlarmHi2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>復帰Hi値取得メソッド</summary>
        public double? GetRecovHi(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return RecovHi1;
                case 2:
                    return RecovHi2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>アラームLo値取得メソッド</summary>
        public double? GetAlarmLo(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return AlarmLo1;
                case 2:
                    return AlarmLo2;
                default:
                    throw new ArgumentException("chNo");
            }
        }

        /// <summary>復帰Lo値取得メソッド</summary>
        public double? GetRecovLo(int chNo)
        {
            switch (chNo)
            {
                case 1:
                    return RecovLo1;
                case 2:
                    return RecovLo2;
                default:
                    throw new ArgumentException("chNo");
            }
        }
    }
}
