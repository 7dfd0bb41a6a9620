using System;

namespace CcModel
{
    /// <summary>
    /// GUIに関わるデータ
    /// （現在、ISTool の[サーバー情報] -> [ユニット表示設定]のみ）
    /// </summary>
    [Serializable]
    public class GuiData
    {
        public enum RoomTempList
        {
            Hide,       // 非表示
            Driving,    // 運転中
            Always,     // 常に表示
            SetTemp,    // 設定温度
            BothAlw,    // 両方_常時
            BothDrv     // 両方_運転時
        }

        // 部屋温度表示
        public RoomTempList RoomTemp { get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public GuiData()
        {
            // Room temperature is shown at all times unless changed.
            RoomTemp = RoomTempList.Always;
        }
    }
}
