/*
 * Builds the list of CCs shown for choosing send targets: one Item per CC in the controller's data
 * model, in model order, with IsSelected set when its ID appears in the given targets.
 */
using ISTool.GUI.Controller;
using System.Collections.Generic;
using System.Linq;
using CC = CcModel.CC;

namespace ISTool.GUI.FormData
{
    public class SendTargetData
    {
        public class Item
        {
            public CcID_form CcID { get; private set; }
            public string CcNoLabel { get; private set; }

            public string CcName { get; private set; }
            public bool IsSelected { get; set; }
            public Item(CcModel.CC cc, bool isChecked)
            {
                CcID = (CcID_form)cc.ID;
                CcNoLabel = cc.ID.ToString();
                CcName = cc.Name;
                IsSelected = isChecked;
            }
        }

        #region プロパティ
        private CcModel.CcData m_model;
        public IEnumerable<Item> Items { get; private set; }
        #endregion
        public SendTargetData(ctlModel model, IEnumerable<CcID_form> targetIDs)
        {
            m_model = model.DataModel;
            loadData(targetIDs);
        }
        private void loadData(IEnumerable<CcID_form> targetIDs)
        {
            var items = new List<Item>();
            foreach (CC cc in m_model.CCs)
            {
                // targetIDs is searched once per CC, so a deferred sequence is enumerated that
                // many times.
                var isChecked = targetIDs.Contains((CcID_form)cc.ID);
                Item item = new Item(cc, isChecked);
                items.Add(item);
            }

            Items = items;
        }
    }
}
