using System.Windows.Forms;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// メッセージボックスの表示
    /// </summary>
    public static class DisplayMessage
    {
        private static DialogResult show(string text, MessageBoxButtons btn, MessageBoxIcon icon, MessageBoxDefaultButton def = MessageBoxDefaultButton.Button1)
        {
            return MessageBox.Show(text, Application.ProductName, btn, icon, def);
        }

        private static string format(string fmt, object[] args)
        {
            return (args == null || args.Length == 0) ? fmt : string.Format(fmt, args);
        }

        public static DialogResult ShowErrMsg(string fmt, params object[] args) { return show(format(fmt, args), MessageBoxButtons.OK, MessageBoxIcon.Error); }
        public static DialogResult ShowWngMsg(string fmt, params object[] args) { return show(format(fmt, args), MessageBoxButtons.OK, MessageBoxIcon.Warning); }
        public static DialogResult ShowInfoMsg(string fmt, params object[] args) { return show(format(fmt, args), MessageBoxButtons.OK, MessageBoxIcon.Information); }
        public static DialogResult ShowErrMsg_Text(string text) { return show(text, MessageBoxButtons.OK, MessageBoxIcon.Error); }
        public static DialogResult ShowWngMsg_Text(string text) { return show(text, MessageBoxButtons.OK, MessageBoxIcon.Warning); }
        public static DialogResult ShowQueMsg(string text) { return show(text, MessageBoxButtons.OKCancel, MessageBoxIcon.Question); }
        public static DialogResult ShowQueMsg(string text, MessageBoxButtons btn, MessageBoxDefaultButton def) { return show(text, btn, MessageBoxIcon.Question, def); }
        public static DialogResult ShowMonitorCompNGMsg() { return ShowWngMsg_Text(Resources_Msg.Msg_MonitorComplete_NG); }
    }
}
