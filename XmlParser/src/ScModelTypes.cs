using System;

namespace XmlParser
{
    /// <summary>
    /// Bit flags, so model groups are unions of bits and a check such as Is can match any member of
    /// a group.
    /// </summary>
    [Flags]
    public enum ScModelTypes
    {
        None        = 0,

        AE_200A     = 1 << 0,   // AE-200 / AE-200A
        AE_200E     = 1 << 1,   // AE-200E
        AE_200J     = 1 << 2,   // AE-200J

        /// <summary>
        /// Group of the three AE-200 regional variants; checkVersion tests against this value.
        /// </summary>
        AE_200_Series = AE_200A | AE_200E | AE_200J,	// AE-200シリーズ

        AE_50A      = 1 << 3,   // AE-50 / AE-50A
        AE_50E      = 1 << 4,   // AE-50E
        AE_50J      = 1 << 5,   // AE-50J

        AE_50_Series = AE_50A | AE_50E | AE_50J,        // AE-50シリーズ

        AE_Series = AE_200_Series | AE_50_Series,       // AE-xシリーズ

        EW_50A      = 1 << 6,   // EW-50A
        EW_50E      = 1 << 7,   // EW-50E
        EW_50J      = 1 << 8,   // EW-50J

        EW_50_Series = EW_50A | EW_50E | EW_50J,        // EW-50シリーズ

        //
        // 仕向地別
        //

        J_Series = AE_200J | AE_50J | EW_50J,           // Jシリーズ  

        E_Series = AE_200E | AE_50E | EW_50E,           // Eシリーズ

        A_Series = AE_200A | AE_50A | EW_50A,           // Aシリーズ
    }
}
