namespace XmlParser.XML_ControlGroup
{
    public enum ViewSWValues
    {
        OUTPUT,     // 出力
        INPUT,      // 入力
    }

    public enum AeExValues
    {
        ON,         // ON
        OFF,        // OFF
    }

    public enum OperationSWValues
    {
        BATCH,      // 箱全体
        GROUP,      // グループ
        PROHIBIT,   // 禁止
    }
    public enum FloorTypeValues
    {
        /// <summary>
        /// Floor layouts: number of floors, then count per floor.
        /// </summary>
        Type_1x1,   // 1F×1
        Type_1x2,   // 1F×2
        Type_1x3,   // 1F×3
        Type_2x1,   // 2F×1
        Type_2x2,   // 2F×2
        Type_2x3,   // 2F×3   
    }

    public enum ModelIDValues
    {
        MNET,    // MNETアドレス
    }

    public enum ILModelValues
    {
        LC,     // LC
        FU,     // FU
    }

    public enum McModelValues
    {
        MCt,    // MCt
        MCp,    // MCp
    }

    /// <summary>
    /// Kinds of devices in a group; Unknown, None and NoUse come after all real kinds.
    /// </summary>
    public enum GroupModelValues
    {
        UC,     // UC
        IC,     // IC
        KIC,    // KIC
        AIC,    // AIC
        LC,     // LC
        DC,     // DC
        BU,     // BU
        WH,     // WH
        CEh,    // CEh
        CH,     // CH
        CHE,    // CHE
        CHM,    // CHM        
        AHC,    // AHC
        RC,     // RC
        ME,     // ME
        CR,     // CR
        URC,    // URC
        GW,     // GW
        TR,     // TR
        AN,     // AN
        GR,     // GR
        SR,     // SR
        ST,     // ST
        SC,     // SC
        Unknown,// 不明
        None,   // 無し
        NoUse,  // 未使用
        // 002 (model) names without wire text in this table: never written to or read from a controller
        Rc2,
        Rc3,
        Rc4,
        Sc1,
        Sc2,
        Sc3,
        Sc4,
        Sc5,
        Sc6,
        Sc7,
        AALM,
        AK,
        AW,
        BuGet,
        BuEGet,
        IcEOA,
        IcFile,
        WebBu,
    }
    public enum GroupSubModelValues
    {
        /// <summary>
        /// Sub-kinds used for DC groups.
        /// </summary>
        HH,     // DC GROUP-HH
        EOA,    // DC GROUP-EOA
        None,   // 無し
    }

}
