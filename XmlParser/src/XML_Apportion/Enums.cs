namespace XmlParser.XML_Apportion
{
    public enum ApportionRefSystemModelValues
    {
        /// <summary>
        /// Kinds of reference systems for apportioning.
        /// </summary>
        IC,	 // 室内機	
        AIC, // サブ室内機	
        OS,	 // 室外機	
        PU,	 // PUMY	
        // 002 (model) names without wire text in this table: never written to or read from a controller
        PAC,
        RHAC,
    }

    public enum MeterConnectionValues
    {
        /// <summary>
        /// USE is zero, so a default enum value means the meter is in use.
        /// </summary>
        USE,        // 	使用
        NOT_USE,    // 	未使用
    }

    public enum ACtrlPowerTypeValues
    {
        SAME,       // 	全室同一
        SEPARATE,   // 	個別設定
    }

    public enum IcModeValues
    {
        FAN_ON,     // ファンON
        OFF,        // OFF
    }

    public enum IcStandbyModeValues
    {
        /// <summary>
        /// ON is zero in these ON/OFF enums, but IcModeValues puts FAN_ON first.
        /// </summary>
        ON,         // ON
        OFF,        // OFF
    }

    public enum AocModeValues
    {
         /// <summary>
         /// Same members as OcModeValues but in a separate type, so values do not convert between
         /// them by name.
         /// </summary>
         SAVE_VALUE,  // 任意値
         THERMO_ON,   // サーモON
         FAN_ON,      // ファンON
    }

    public enum OcModeValues
    {
        SAVE_VALUE,  // 任意値
        THERMO_ON,   // サーモON
        FAN_ON,      // ファンON
    }

    public enum OcStandbyModeValues
    {
        ON,          // 	ON
        OFF,         // 	OFF
    }

    public enum WarnMeterCountValues
    {
        ON,          // 	ON
        OFF,         // 	OFF
    }
}
