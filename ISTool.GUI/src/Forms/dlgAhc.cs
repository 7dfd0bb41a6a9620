/*
 * Edits a dictionary of contact strings keyed by text box suffix. On load each entry's value is
 * shown in the control named "txt_" plus its key, and OK copies those controls' text back into the
 * same entries. Only keys already present are read or written, so entries must be added before the
 * dialog loads, and Cancel leaves the dictionary unchanged.
 */
using System;
using System.Windows.Forms;
using System.Collections.Generic;
using System.IO.Ports;


namespace ISTool.GUI.Forms
{
    public partial class dlgAhc : Form
    {
        const String KEY_NAME_TEXTBOX = "txt_";

        internal Dictionary<String, String> Contacts = new Dictionary<String, String>();

        public Int32 Address { private get; set; }

        public dlgAhc()
        {
            InitializeComponent();
        }

        public Dictionary<String, String> GetContacts()
        {
            // Returns the same dictionary instance that OK updates in place.
            return this.Contacts;
        }

        private void dlgAhc_Load(object sender, EventArgs e)
        {
            updateDisplay();
            this.ActiveControl = txt_DI_1;
        }


        private void updateDisplay()
        {
            lblAddress.Text = Address.ToString();
            foreach (KeyValuePair<String, String> contact in Contacts)
            {
                dispData(contact.Key, contact.Value);
            }
        }

        private void dispData(String key, String portName)
        {
            // The search includes nested controls because the boxes sit inside group boxes; key
            // "DI_1" finds txt_DI_1.
            Control[] found = this.Controls.Find(KEY_NAME_TEXTBOX + key, true);
            TextBox textbox = found.Length > 0 ? found[0] as TextBox : null;
            if (textbox != null)
            {
                textbox.Text = portName;
            }
        }

        private void uploadData()
        {
            // Keys are copied first, since assigning Contacts[key] while enumerating Contacts.Keys
            // would invalidate the enumerator.
            List<string> keys = new List<string>(Contacts.Keys);
            foreach (string key in keys)
            {
                setData(key);
            }
        }

        private void setData(String key)
        {
            Control[] found = this.Controls.Find(KEY_NAME_TEXTBOX + key, true);
            TextBox textbox = found.Length > 0 ? found[0] as TextBox : null;
            if (textbox != null)
            {
                Contacts[key] = textbox.Text;
            }
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            uploadData();
            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
