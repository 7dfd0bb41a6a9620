using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.MCtSetting
{
    /// <summary>
    /// 計測メール設定ダイアログ (件名・送信先)
    /// </summary>
    public class dlgMCtMailSetting : Form
    {
        private readonly TextBox txtTitle = new TextBox { Location = new Point(110, 10), Size = new Size(300, 20) };
        private readonly TextBox[] txtAddress;

        public string MailTitle { get { return txtTitle.Text; } }

        public IEnumerable<string> MailAddress
        {
            get { return txtAddress.Select(t => t.Text.Trim()).Where(t => t.Length > 0).ToList(); }
        }

        public dlgMCtMailSetting()
        {
            DialogLayout.Setup(this, "Mail", 420, 70 + MCtSettingData.MCT_MAX_MAILADDRESS * 26);
            DialogLayout.Label(this, "Title", 10, 13);
            Controls.Add(txtTitle);
            DialogLayout.Label(this, Resources_Etc.MctMailSetting_No, 10, 42);
            DialogLayout.Label(this, Resources_Etc.MctMailSetting_Address, 110, 42);
            txtAddress = Enumerable.Range(0, MCtSettingData.MCT_MAX_MAILADDRESS)
                .Select(i => new TextBox { Location = new Point(110, 64 + i * 26), Size = new Size(300, 20) }).ToArray();
            for (int i = 0; i < txtAddress.Length; i++) DialogLayout.Label(this, (i + 1).ToString(), 10, 67 + i * 26);
            Controls.AddRange(txtAddress);
        }

        public void DispInit(string title, IEnumerable<string> address)
        {
            txtTitle.Text = title;
            var list = address.ToList();
            for (int i = 0; i < txtAddress.Length; i++) txtAddress[i].Text = i < list.Count ? list[i] : "";
        }
    }
}
