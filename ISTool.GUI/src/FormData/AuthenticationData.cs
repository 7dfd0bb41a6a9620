/*
 * Builds the list of per-CC authentication inputs for a form: for each requested CC ID it gets the
 * authentication data from the controller's AuthInfoManager and the CC from the data model, and
 * pairs the two into an AuthInputData.
 */
using ISTool.GUI.Controller;
using System.Collections.Generic;
using CcModel;

namespace ISTool.GUI.FormData
{
    public class AuthenticationData
    {
        CcModel.CcData m_model;

        public IEnumerable<AuthInputData> FdatInputs { get; private set; }

        public AuthenticationData(ctlModel model, IEnumerable<CcID_form> targetCcs)
        {
            this.m_model = model.DataModel;

            loadData(targetCcs, model.AuthInfo);
        }
        private void loadData(IEnumerable<CcID_form> targetCcs, AuthInfoManager authInfos)
        {
            var f = new List<AuthInputData>();

            foreach (var ccNo in targetCcs)
            {
                var authData = authInfos.GetAuthData(ccNo);
                var cc = m_model.FindCC(ccNo);

                // A CC that lacks either authentication data or a model entry is skipped without
                // notice, so FdatInputs can be shorter than targetCcs, or empty.
                if ((authData != null) && (cc != null))
                {
                    var fd = new AuthInputData(cc, authData);
                    f.Add(fd);
                }
            }

            // The list is exposed only as IEnumerable, in the order of targetCcs minus any skipped
            // entries.
            this.FdatInputs = f;
        }
    }
}
