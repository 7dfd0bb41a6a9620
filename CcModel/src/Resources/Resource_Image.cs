using System.IO;

namespace CcModel.Resources
{
    /// <summary>埋め込み画像 (フロアの既定画像)</summary>
    internal static class Resource_Image
    {
        internal static byte[] Default_Image_LCD { get { return read("Default_Image_LCD.gif"); } }
        internal static byte[] Default_Image_Web { get { return read("Default_Image_Web.gif"); } }

        static byte[] read(string name)
        {
            using (var s = typeof(Resource_Image).Assembly.GetManifestResourceStream("CcModel.Resources." + name))
            using (var ms = new MemoryStream())
            {
                s.CopyTo(ms);
                return ms.ToArray();
            }
        }
    }
}
