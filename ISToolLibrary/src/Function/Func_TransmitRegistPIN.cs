/*
 * Runs license registration on a set of CCs: Start stores the targets and fires the base state
 * machine.
 */
using System.Collections.Generic;
using CcModel;

namespace ISToolLibrary.Function
{
    public partial class Func_TransmitRegistPIN : stmCommFunctionBase, ISTool.GUI.Interfaces.IFunc_OperateSc
    {
        public Func_TransmitRegistPIN()
        {
            stmTable = createStmTable();
            ChangeState(stmState.Idle);
        }

        void ISTool.GUI.Interfaces.IFunc_OperateSc.Start(IEnumerable<CC> ccs)
        {
            m_targetCcs = ccs;
            procStm(stmEvent.Start);
        }

        protected override IXmlManager createCommOrder(CC cc)
        {
            // Each CC gets its own manager with its own queue and key.
            return new TransmitRegistPINXmlManager(cc);
        }
    }
}
