/*
 * Runs verification on a set of CCs: Start stores the targets and fires the base state machine.
 */
using CcModel;

namespace ISToolLibrary.Function
{
    public partial class Func_Verify : stmCommFunctionBase, ISTool.GUI.Interfaces.IFunc_OperateSc
    {
        public Func_Verify()
        {
            stmTable = createStmTable();
            ChangeState(stmState.Idle);
        }

        void ISTool.GUI.Interfaces.IFunc_OperateSc.Start(System.Collections.Generic.IEnumerable<CC> ccs)
        {
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            // Each CC gets its own VerifyXmlManager instance.
            return new VerifyXmlManager(cc);
        }
    }
}
