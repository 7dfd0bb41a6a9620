/*
 * Shows one parent unit as a row with a tick box. UpdateDisplay stores the ID, writes it to the
 * label and sets the box, while IsMngCC reads the box each time it is asked, so it also reflects
 * the user's later clicks.
 */
using ISTool.GUI.Controller;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.FloorSetting
{
    /// <summary>
    /// 管理対象親機UIクラス
    /// </summary>
    public partial class uctManagementCC : UserControl
    {
        /// <summary>親機ID</summary>
        public CcID_form CcNo { get; private set; }

        /// <summary>管理対象親機有無</summary>
        public bool IsMngCC
        {
            get
            {
                return chkManagement.Checked;
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctManagementCC()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 画面表示
        /// </summary>
        /// <param name="ccNo">親機ID</param>
        /// <param name="isMng">管理対象親機有無</param>
        public void UpdateDisplay(CcID_form ccNo, bool isMng)
        {
            // CcNo keeps its default value until this method is first called.
            CcNo = ccNo;
            lblCcNo.Text = ccNo.ToString();
            chkManagement.Checked = isMng;
        }
    }
}
