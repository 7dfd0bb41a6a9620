namespace ISTool.GUI.Resources.ImageResource {
    /// <summary>
    ///   指定された型指定のリソース クラスです。文字列を検索したりするためのものです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが
    // ResGen または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources_Icon_Unit {
        
        /// <summary>
        /// This field is shared by every image property below. It is created on first use, not when
        /// the class loads.
        /// </summary>
        private static global::System.Resources.ResourceManager resourceMan;
        
        /// <summary>
        /// This field stays null until Culture is set, and it is passed to every GetObject call
        /// below.
        /// </summary>
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        /// <summary>
        /// Every member is static, so no instance is needed. The attribute keeps code analysis from
        /// reporting this constructor as uncalled.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources_Icon_Unit() {
        }
        
        /// <summary>
        ///   このクラスによって使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            // Reading this property is what triggers the first load of the embedded resources, so
            // the first image access pays that cost.
            get {
                // Creation is lazy and unlocked. Two threads arriving together may each build a
                // manager, and the later assignment wins. Both read the same embedded resources,
                // so lookups give the same images either way.
                if (object.ReferenceEquals(resourceMan, null)) {
                    // The base name must equal the default namespace plus the .resx file name as
                    // embedded in the assembly. If the file is renamed or moved to another folder,
                    // this string no longer matches, and the first image lookup throws
                    // MissingManifestResourceException instead of returning null.
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("ISTool.GUI.Resources.ImageResource.Resources_Icon_Unit", typeof(Resources_Icon_Unit).Assembly);
                    resourceMan = temp;
                }
                // Each later call returns the cached manager, which keeps already loaded resource
                // sets between lookups.
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての resource lookup に対する現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                // This is null by default, which makes every lookup fall back to the calling
                // thread's CurrentUICulture.
                return resourceCulture;
            }
            set {
                // The field is static, so a culture set here applies to all later lookups in this
                // class from every thread, not just the caller's. Setting it back to null restores
                // the per-thread behaviour.
                resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap AHC_Unit {
            // Each read performs a fresh lookup with the class-wide culture, so a change to
            // Culture takes effect on the next read of any image.
            get {
                // GetObject returns null when no entry has this key, and the cast passes null
                // through. A renamed or removed image in the .resx therefore reaches the caller as
                // a null Bitmap rather than failing here.
                object obj = ResourceManager.GetObject("AHC_Unit", resourceCulture);
                // The cast throws InvalidCastException if the entry under this key is stored as
                // something other than a bitmap, such as an icon file.
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_01 {
            get {
                // The key is matched case-sensitively against the .resx entry name, including the
                // zero padding in the number, so "Indoor_Unit_1" would not find this image.
                object obj = ResourceManager.GetObject("Indoor_Unit_01", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_02 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_02", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_03 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_03", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_04 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_04", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_05 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_05", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_06 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_06", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_07 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_07", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_08 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_08", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_09 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_09", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_10 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_10", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_11 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_11", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_41 {
            // Indoor unit numbers are not contiguous. After 11 the next is 41, and 45, 47 to 50
            // and 60 to 69 have no property. Adding one needs both a new .resx entry and a
            // regenerated property.
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_41", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_42 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_42", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_43 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_43", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_44 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_44", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_46 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_46", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_51 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_51", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_52 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_52", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_53 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_53", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_54 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_54", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_55 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_55", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_56 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_56", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_57 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_57", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_58 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_58", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_59 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_59", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_70 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_70", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_71 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_71", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_72 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_72", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_73 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_73", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_74 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_74", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap Indoor_Unit_75 {
            get {
                object obj = ResourceManager.GetObject("Indoor_Unit_75", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap OC {
            get {
                object obj = ResourceManager.GetObject("OC", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap OS {
            get {
                object obj = ResourceManager.GetObject("OS", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap PU {
            get {
                object obj = ResourceManager.GetObject("PU", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap RC_Unit {
            get {
                object obj = ResourceManager.GetObject("RC_Unit", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   System.Drawing.Bitmap 型のローカライズされたリソースを検索します。
        /// </summary>
        internal static System.Drawing.Bitmap SC_Unit {
            get {
                object obj = ResourceManager.GetObject("SC_Unit", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
    }
}
