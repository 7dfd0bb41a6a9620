/*
 * Makes a deep copy of an object by binary-serializing it into an in-memory stream and
 * deserializing it back, so the copy shares no references with the original graph.
 */
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;

namespace ISTool.GUI.Utility
{
    /// <summary>
    /// シリアライズ化の管理クラス
    /// </summary>
    public static class SerializeManager
    {
        /// <summary>
        /// キャスト前の各クラスをシリアライズ化して,ディープコピーの用意をする
        /// 汎用性を持たせるためメソッドはジェネリック型になっている
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="orgObject"></param>
        /// <returns></returns>
        public static T DeepCopy<T>(T orgObject)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                BinaryFormatter serializer = new BinaryFormatter();
                serializer.Serialize(stream, orgObject);
                // Rewinds the stream so deserialization starts at the first written byte.
                stream.Position = 0;
                return (T)serializer.Deserialize(stream);
            }
        }
    }
}
