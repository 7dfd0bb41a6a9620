using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using ISTool.GUI.Resources.ImageResource;

namespace ISTool.GUI
{
    /// <summary>
    /// 室内機アイコン画像 (Resources_Icon_Unit.Indoor_Unit_NN)
    /// </summary>
    public static class IconImage
    {
        private static readonly int[] iconNos = Enumerable.Range(1, 11).Concat(new[] { 41, 42, 43, 44, 46 })
            .Concat(Enumerable.Range(51, 9)).Concat(Enumerable.Range(70, 6)).ToArray();

        public static IEnumerable<int> IconNoList { get { return iconNos; } }

        public static bool IsEnableIconNo(int iconNo) { return iconNos.Contains(iconNo); }

        public static Image GetIndoorIconImage(int iconNo)
        {
            if (!IsEnableIconNo(iconNo)) return null;
            return (Image)Resources_Icon_Unit.ResourceManager.GetObject("Indoor_Unit_" + iconNo.ToString("00"), Resources_Icon_Unit.Culture);
        }
    }
}
