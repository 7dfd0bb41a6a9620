/*
 * Names the model codes IC through KA as 0 to 37, followed by Unknown, NoUse and None as 38 to 40;
 * an unset value reads as IC, not as None.
 */
namespace XmlParser.XML_Mnet
{
    public enum MnetModelValues
    {
        
        IC = 0,
        
        KIC = 1,
        
        AIC = 2,
        
        LC = 3,
        
        FU = 4,
        
        DC = 5,
        
        MCt = 6,
        
        MCp = 7,
        
        BU = 8,
        
        WH = 9,
        
        CEW = 10,
        
        CES = 11,
        
        CHM = 12,
        
        CEh = 13,
        
        CL = 14,
        
        OC = 15,
        
        OCi = 16,
        
        OS = 17,
        
        HU = 18,
        
        BC = 19,
        
        BS = 20,
        
        HB = 21,
        
        HS = 22,
        
        IU = 23,
        
        TU = 24,
        
        AHC = 25,
        
        RC = 26,
        
        ME = 27,
        
        CR = 28,
        
        URC = 29,
        
        GW = 30,
        
        TR = 31,
        
        AN = 32,
        
        GR = 33,
        
        SR = 34,
        
        ST = 35,
        
        SC = 36,
        
        KA = 37,
        
        /// <summary>
        /// Unknown, NoUse and None close the range at 38 to 40; an integer above 40 cast to this
        /// type gives an unnamed value that Enum.IsDefined rejects.
        /// </summary>
        Unknown = 38,
        
        NoUse = 39,
        
        None = 40,
    }
}
