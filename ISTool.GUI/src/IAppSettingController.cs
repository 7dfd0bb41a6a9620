/*
 * Declares a parameterless callback signature for app-setting change notifications.
 */
using enums = ISTool.GUI.FormData;

namespace ISTool.GUI
{
    public delegate void AppSettingChangedEventHandler();

}
