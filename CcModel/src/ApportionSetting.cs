/*
 * Holds a serializable set of apportion options as enum-typed properties plus a meter warning
 * count. The constructor calls Initialize, so a new instance and a reset one hold the same
 * defaults, and no setter checks the values it receives.
 */
using System;
namespace CcModel
{
    [System.Serializable]
    public class ApportionSetting
    {
        public enum MeterConnectionList
        {
            Use,        // 使用
            NotUse      // 未使用
        }

        /// <summary>
        /// Only Same has an explicit value of 0, so Separate, OutDoorTemp and Step follow as 1, 2
        /// and 3.
        /// </summary>
        public enum ACtrlPowerTypeList
        {
            Same = 0,   // 同一
            Separate,   // 別
            OutDoorTemp, // 外気温
            Step        // ステップ
        }

        public enum OcModeList
        {
            SaveValue = 0,   // 若番記憶
            ThermoOn,        // サーモON
            FanOn            // 送風ON
        }

        /// <summary>
        /// Has the same members as OcModeList but is its own type, so the two properties cannot be
        /// assigned to each other without a cast.
        /// </summary>
        public enum AocModeList
        {
            SaveValue = 0,   // 若番記憶
            ThermoOn,        // サーモON
            FanOn            // 送風ON
        }

        public enum OcStandbyModeList
        {
            On = 0,   // On
            Off       // Off
        }

        public enum IcModeList
        {
            FanOn = 0,   // 送風運転
            Off       // 停止
        }

        public enum IcStandbyModeList
        {
            On = 0,   // On
            Off       // Off
        }

        public enum MeterWarningModeList
        {
            On = 0,   // On
            Off       // Off
        }

        public MeterConnectionList MeterConnection { get; set; }
        public ACtrlPowerTypeList ACtrlPowerType { get; set; }
        public OcModeList OcMode { get; set; }
        public AocModeList AocMode { get; set; }
        public OcStandbyModeList OcStandbyMode { get; set; }
        public IcModeList IcMode { get; set; }
        public IcStandbyModeList IcStandbyMode { get; set; }
        public MeterWarningModeList MeterWarningMode { get; set; }
        /// <summary>
        /// Nothing here limits its range or ties it to MeterWarningMode.
        /// </summary>
        public int MeterWarningCount { get; set; }

        public ApportionSetting()
        {
            // Every enum default that Initialize sets is the zero member of its type, so this call
            // matters mainly for MeterWarningCount, which would otherwise start at 0.
            Initialize();
        }

        /// <summary>
        /// Restores every option to defaults; the warning count is 3.
        /// </summary>
        public void Initialize()
        {
            MeterConnection = MeterConnectionList.Use;
            ACtrlPowerType = ACtrlPowerTypeList.Same;
            OcMode = OcModeList.SaveValue;
            AocMode = AocModeList.SaveValue;
            OcStandbyMode = OcStandbyModeList.On;
            IcMode = IcModeList.FanOn;
            IcStandbyMode = IcStandbyModeList.On;
            MeterWarningMode = MeterWarningModeList.On;
            MeterWarningCount = 3;
        }
    }
}
