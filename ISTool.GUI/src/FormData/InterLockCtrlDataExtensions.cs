using System;
using System.Drawing;
using ISTool.GUI.FormData;
using static ISTool.GUI.FormData.InterLockCtrlData;
using Icons = ISTool.GUI.Resources.ImageResource.Resources_Icon_Etc;

namespace ISTool.GUI
{
    /// <summary>
    /// 連動制御の画面値に対する拡張メソッド (表示文字列・アイコン・順送り)
    /// </summary>
    public static class InterLockCtrlDataExtensions
    {
        public static string ToString_Kind(this InputKindList value) { return InterLockCtrlData.ToString_Kind(value); }
        public static string ToString_Cond(this InputKindList kind, InputCondList value) { return InterLockCtrlData.ToString_Cond(kind, value); }
        public static string ToString_Mode(this ModeList value) { return InterLockCtrlData.ToString_Mode(value); }
        public static string ToString_Model(this OutputModelList value) { return InterLockCtrlData.ToString_Model(value); }
        public static string ToString_DriveStop(this OutputDriveList value) { return InterLockCtrlData.ToString_DriveStop(value); }
        public static string ToString_FreeOut(this OutputFreeOutList value) { return InterLockCtrlData.ToString_FreeOut(value); }

        public static Image ToImage_FanSpeedIcon(this OutputFanSpeedList value)
        {
            return (Image)Icons.ResourceManager.GetObject("FanSpeed_" + value, Icons.Culture);
        }

        public static Image ToImage_AirDirectionIcon(this OutputAirDirectionList value)
        {
            return (Image)Icons.ResourceManager.GetObject("AirDirection_" + value, Icons.Culture);
        }

        public static Image ToImage_OperateStopIcon(this OutputOpeStopList value)
        {
            return value == OutputOpeStopList.ChkON ? Icons.CheckOn : value == OutputOpeStopList.ChkOFF ? Icons.CheckOff : null;
        }

        public static OutputFanSpeedList GetNextFanSpeed(this OutputFanSpeedList value) { return step(value, 1); }
        public static OutputFanSpeedList GetPrevFanSpeed(this OutputFanSpeedList value) { return step(value, -1); }
        public static OutputAirDirectionList GetNextAirDirection(this OutputAirDirectionList value) { return step(value, 1); }
        public static OutputAirDirectionList GetPrevAirDirection(this OutputAirDirectionList value) { return step(value, -1); }

        /// <summary>ChkON と ChkOFF を交互に</summary>
        public static OutputOpeStopList GetNextOpeStop(this OutputOpeStopList value)
        {
            return value == OutputOpeStopList.ChkON ? OutputOpeStopList.ChkOFF : OutputOpeStopList.ChkON;
        }

        /// <summary>列挙値を順に巡回</summary>
        private static T step<T>(T value, int dir) where T : struct
        {
            var values = (T[])Enum.GetValues(typeof(T));
            int i = Array.IndexOf(values, value);
            return values[(i + dir + values.Length) % values.Length];
        }
    }
}
