using CcModel;
using ISTool.GUI.Controller;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// CC選択コンボボックスの項目
    /// </summary>
    public class ComboBoxData
    {
        public CcID_form NoData { get; private set; }

        public string Name { get; private set; }

        public ComboBoxData(CC cc) : this(cc.ID, cc.Name) { }

        public ComboBoxData(CcID_form noData, string name)
        {
            this.NoData = noData;
            this.Name = name;
        }

        public override string ToString()
        {
            return string.IsNullOrEmpty(Name) ? NoData.ToString() : NoData + " " + Name;
        }
    }
}
