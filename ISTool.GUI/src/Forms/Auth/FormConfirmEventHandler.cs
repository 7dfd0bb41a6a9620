/*
 * Handler signature with CancelEventArgs, so subscribers can set Cancel.
 */
namespace ISTool.GUI.Forms.Auth
{
    public delegate void FormConfirmEventHandler(object sender, System.ComponentModel.CancelEventArgs e);
}
