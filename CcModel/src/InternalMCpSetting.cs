using System;

namespace CcModel
{
    /// <summary>
    /// 内部MCp管理クラス
    /// </summary>
    [Serializable]
    public class InternalMCpSetting
    {
        private CC m_parent;

        /// <summary>
        /// 内部MCp ( 削除時は null )
        /// </summary>
        public InternalMCp MCp { get; private set; }

        /// <summary>
        /// 内部MCpの有無
        /// </summary>
        public bool Exist { get { return (MCp != null); } }


        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親CC</param>
        internal InternalMCpSetting(CC parent)
        {
            this.m_parent = parent;
        }

        /// <summary>
        /// DC集中機構用内部MCP の新規作成
        /// </summary>
        /// <returns>作成した内部MCP</returns>
        public MCp Create()
        {
            // Replaces any existing internal MCp with a new one created with number 0.
            this.MCp = Unit.Create(m_parent, typeof(InternalMCp), 0) as InternalMCp;
            return this.MCp;
        }

        /// <summary>
        /// 存在するなら削除する
        /// </summary>
        public void Delete()
        {
            // Clearing the reference is all that deletes it; Exist then reports false.
            this.MCp = null;
        }
    }
}
