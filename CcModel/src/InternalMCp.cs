/*
 * An MCp subclass that resolves its current instance as the current parent CC's InternalMCp.MCp,
 * or null when that CC has none.
 */
namespace CcModel
{
    [System.Serializable]
    public class InternalMCp : MCp
    {
        public InternalMCp(CC parent, int address)
            : base(parent, address)
        {
        }

        public override Unit GetCurrentInstance()
        {
            CC cc = ParentCc.GetCurrentInstance();
            if (cc == null)
            {
                return null;
            }

            return cc.InternalMCp.MCp;
        }
    }
}
