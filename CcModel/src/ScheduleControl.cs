/*
 * Holds one season switch for schedule control, starting at Enable, which is value 0 of
 * SeasonTypeList.
 */
using System;

namespace CcModel
{
    [System.Serializable]
    public class ScheduleControl
    {
        public enum SeasonTypeList
        {
            Enable = 0,     // 有効
            Disable,        // 無効
        }

        public SeasonTypeList SeasonType { get; set; }

        public ScheduleControl()
        {
            SeasonType = SeasonTypeList.Enable;
        }
    }
}
