/*
 * Holds the interlock settings of one CC in a dictionary sorted by control number, together with a
 * flag for whether control runs. Add creates settings bound to the parent CC and Get looks them
 * up. Update cleans each setting and then drops those left without input or output equipment.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// インタロック設定管理クラス
    /// </summary>
    [Serializable]
    public class InterlockCtrlSetting
    {
        /// <summary>
        /// The parent CC is handed to each new InterlockCtrl for its own existence checks.
        /// </summary>
        private CC m_parentCc;

        /// <summary>
        /// インタロック設定集
        /// </summary>
        public IEnumerable<InterlockCtrl> Settings { get { return this.m_settings.Values.AsEnumerable(); } }

        /// <summary>
        /// インタロック設定を格納するSortedDictionary
        /// </summary>
        /// <remarks>
        /// Key = 制御番号, Value = インタロック設定
        /// </remarks>
        private SortedDictionary<int, InterlockCtrl> m_settings = new SortedDictionary<int, InterlockCtrl>();

        /// <summary>
        /// 制御開始フラグ
        /// </summary>
        public bool IsRunCtrl { get; set; }


        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親CC</param>
        internal InterlockCtrlSetting(CC parent) 
        {
            this.m_parentCc = parent;
            // Control starts enabled, and ClearAllSettings restores this.
            this.IsRunCtrl = true;
        }


        /// <summary>
        /// インタロック設定の追加
        /// </summary>
        /// <param name="ctrlNo">制御番号</param>
        /// <returns>追加したインタロック設定</returns>
        public InterlockCtrl Add(int ctrlNo)
        {
            // The indexer overwrites, so adding a control number that already exists replaces that
            // setting with a fresh, empty one.
            this.m_settings[ctrlNo] = new InterlockCtrl(this.m_parentCc, ctrlNo);
            return this.m_settings[ctrlNo];
        }

        /// <summary>
        /// 指定した制御番号のインタロック設定が存在する場合に取得
        /// </summary>
        /// <param name="ctrlNo">制御番号</param>
        /// <returns>制御番号が存在しない場合はnullを返す</returns>
        public InterlockCtrl Get(int ctrlNo)
        {
            if (this.m_settings.ContainsKey(ctrlNo)) 
            {
                return this.m_settings[ctrlNo];
            }

            // Returns null when no setting has that control number.
            return null;
        }


        /// <summary>
        /// すべてのインタロック設定の初期化
        /// </summary>
        public void ClearAllSettings()
        {
            this.IsRunCtrl = true;
            this.m_settings.Clear();
        }


        /// <summary>
        /// DBから取得したグループ接点情報から、各制御番号の入力/出力で指定しているグループ接点が存在するかを確認し、
        /// 存在した機器のみを残す（画面表示用）
        /// 
        /// また、出力にも指定が無い（Nothing）でも無視する（サーバにコマンド送信しているため）
        /// </summary>
        /// <param name="isMonitor">ISToolがオンライン監視状態であるかどうか</param>
        /// <remarks>
        /// ISToolでユニットをトポロジー情報から削除したりや、グループを削除したとき、その情報が破棄されるので
        /// データベース上にそのユニットやグループが消えて、ISToolの情報だけ残らないように。
        /// </remarks>
        public void Update(bool isMonitor = false)
        {
            // 指定されているすべてのインタロック設定を取得して、ユニットやグループの存在確認をして消えていたら削除する
            List<int> removeList = new List<int>();

            // Keys to drop are collected first because a SortedDictionary cannot be changed while
            // it is enumerated; e.g. a setting whose only input group was deleted ends with an
            // empty input set and is removed.
            foreach (KeyValuePair<int, InterlockCtrl> s in this.m_settings)
            {
                s.Value.Update(isMonitor);

                if (s.Value.InputEquipList.Count == 0
                 || s.Value.OutputEquipList.Count == 0)
                {
                    // A setting is kept only if it has at least one input entry and one output
                    // entry.
                    removeList.Add(s.Key);
                }
            }

            foreach (int rmCtrlNo in removeList)
            {
                this.m_settings.Remove(rmCtrlNo);
            }
        }
    }
}
