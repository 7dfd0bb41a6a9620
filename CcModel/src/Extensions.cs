/*
 * Holds an internal helper that replaces each item of a collection with the instance its
 * GetCurrentInstance returns. Items are dropped when they have no current instance, or when their
 * current instance is not of an allowed type.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// 機器構成モデルクラス拡張メソッド保存用クラス
    /// </summary>
    internal static class Extensions
    {
        /// <summary>
        /// コレクションクラスの各要素を新しいインスタンスに変更する
        /// （但し、変更先クラスに指定したクラスのオブジェクトが無い場合は破棄する）
        /// </summary>
        /// <typeparam name="T">各インスタンスクラスの親クラス</typeparam>
        /// <param name="collection">Cast 前のクラス</param>
        /// <param name="validType">指定したTの派生クラスに該当したものは残す</param>
        internal static void UpdateInstance<T>(this System.Collections.Generic.ICollection<T> collection,
                                                Type validType = null) where T : IGetCurrentInstance<T>
        {
            // 列挙中にリストを変更できるよう、配列に複製してから更新を行う
            foreach (var currentItem in collection.ToArray())
            {
                // 保持しているクラスのインスタンスに最後の初期化を行った際に作成したインスタンスを取得する
                T newItem = currentItem.GetCurrentInstance();

                // 新しいインスタンスが存在しないの際はリストから古いインスタンスを削除を行う
                if (newItem == null)
                {
                    // A null current instance means the item no longer exists, so the item is
                    // removed outright.
                    collection.Remove(currentItem);
                }
                    // 新しいインスタンスが存在するの際はリストから古いインスタンスのデータをリストから削除したのち、新しいインスタンスをを登録する
                else if (!newItem.Equals(currentItem))
                {
                    // When validType is given, a replacement whose runtime type is not assignable
                    // to it is dropped rather than swapped in. Items that are equal to their
                    // current instance are left where they are.
                    if (validType != null && !validType.IsAssignableFrom(newItem.GetType()))
                    {
                        collection.Remove(currentItem);
                    }
                    else
                    {
                        collection.Remove(currentItem);
                        collection.Add(newItem);
                    }
                }
            }
        }
    }
}
