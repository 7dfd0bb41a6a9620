using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 詳細設定ダイアログ (時刻マスタ・季節切替・旧機種モード・保持タイプ)
    /// </summary>
    public class dlgHiSetting : Form
    {
        private readonly RadioButton[] rdoTimeMaster, rdoSeasonType, rdoOldTypeMode, rdoHoldType;

        public int TimeMaster { get { return DialogLayout.Checked(rdoTimeMaster); } set { rdoTimeMaster[value].Checked = true; } }
        public int SeasonType { get { return DialogLayout.Checked(rdoSeasonType); } set { rdoSeasonType[value].Checked = true; } }
        public int OldTypeMode { get { return DialogLayout.Checked(rdoOldTypeMode); } set { rdoOldTypeMode[value].Checked = true; } }
        public int HoldType { get { return DialogLayout.Checked(rdoHoldType); } set { rdoHoldType[value].Checked = true; } }

        public dlgHiSetting()
        {
            DialogLayout.Setup(this, "Advanced settings", 380, 200);
            rdoTimeMaster = DialogLayout.Radios(this, "Time master", 10, 10, 175, "Master", "Sub", "Alone");
            rdoSeasonType = DialogLayout.Radios(this, "Season type", 195, 10, 175, "Enable", "Disable");
            rdoOldTypeMode = DialogLayout.Radios(this, "Old type mode", 10, 110, 175, "On", "Off");
            rdoHoldType = DialogLayout.Radios(this, "Hold type", 195, 110, 175, "Normal", "Force");
        }
    }
}
