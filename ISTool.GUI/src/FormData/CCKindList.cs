/*
 * Lists the CC kinds: three AE200 variants plus EW50.
 */
namespace ISTool.GUI.FormData
{
    public enum CCKindList
    {
        AE200,
        AE200_NotUse,
        AE200_Account,
        EW50,
    }
}
