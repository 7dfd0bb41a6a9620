using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// UnitTypeをメンバーに持つリスト。
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable]
    public class UnitList : IEnumerable<Unit>
    {
        /// <summary>
        /// CCへの参照
        /// </summary>
        private CC m_parent;

        /// <summary>
        /// 子Unit
        /// </summary>
        private SortedSet<Unit> m_units = new SortedSet<Unit>();

        /// <summary>
        /// コンストラクタ。ネットワークアドレスを指定してUnitListのインスタンスを作る。
        /// </summary>
        /// <param name="parent">所属するCCのネットワークアドレス</param>
        internal UnitList(CC parent)
        {
            m_parent = parent;
        }

        /// <summary>
        /// UnitListに入っているUnitを論理アドレスから検索して返す
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>見つかったUnit</returns>
        public Unit this[int address]
        {
            get
            {
                // This is a linear scan on address alone and does not use the set's
                // CC-then-address ordering.
                var unit = m_units.FirstOrDefault(ccUnit => ccUnit.Address == address);
                return unit;
            }
        }

        /// <summary>
        /// 室内機一覧を作成して返す
        /// </summary>
        /// <returns></returns>
        public IEnumerable<IndoorUnit> CreateIndoorList()
        {
            var list = new List<IndoorUnit>();

            // The results follow the set's order, which is ascending address within the CC.
            foreach (var item in m_units.Where(u => u is IndoorUnit))
            {
                list.Add(item as IndoorUnit);
            }

            return list;
        }

        /// <summary>
        /// 室外機一覧を作成して返す
        /// </summary>
        /// <returns></returns>
        public IEnumerable<OutdoorUnit> CreateOutdoorList()
        {
            var list = new List<OutdoorUnit>();

            foreach (var item in m_units.Where(u => u is OutdoorUnit))
            {
                list.Add(item as OutdoorUnit);
            }

            return list;
        }


        /// <summary>
        /// UnitListに入っているUnitの要素数を条件付きで数えて返す
        /// </summary>
        /// <param name="predicate">条件を表現する Func 関数オブジェクト</param>
        /// <returns></returns>
        public int Count(Func<Unit, bool> predicate)
        {
            return m_units.Count(predicate);
        }

        /// <summary>
        /// UnitListに入っているUnitに対して指定した条件を満たすものが含まれているかどうかを調べて返す
        /// </summary>
        /// <param name="predicate">条件を表現する Func 関数オブジェクト</param>
        /// <returns></returns>
        public bool Contains(Func<Unit, bool> predicate)
        {
            // This counts every match instead of stopping at the first one, and the result is true
            // when at least one unit matches.
            return (m_units.Count(predicate) > 0);
        }


        /// <summary>
        /// UnitListに入っているUnitを指定したアドレスから検索し、指定した型にキャストして返す。
        /// コレクションに登録されていてもキャストに失敗した場合は null を返す。
        /// </summary>
        /// <typeparam name="T">検索してキャストする型</typeparam>
        /// <param name="adr">アドレス</param>
        /// <returns>キャストされた Unit</returns>
        public T Find<T>(int adr) where T : Unit
        {
            // 検索して引っかからなければ null を返す
            return this[adr] as T;
        }

        /// <summary>
        /// Unitを論理アドレスから取得する。UnitList内に指定したアドレスのUnitがなければTypeからUnitを新規作成定義する。
        /// </summary>
        /// <param name="unitType"></param>
        /// <param name="address"></param>
        /// <returns></returns>
        public Unit GetOrCreate(Type unitType, int address)
        {
            // This returns null when a unit already exists at the address but has a different
            // type, and the existing unit is left untouched.
            var targetUnit = this[address];

            if (targetUnit == null)
            {
                // This can still return null if the type cannot be constructed with (CC, int).
                return this.Add(unitType, address);
            }

            if (targetUnit.GetType() == unitType)
            {
                return targetUnit;
            }

            return null;
        }

        /// <summary>
        /// すでに存在しているアドレスの新しい型のUnitを追加した場合は、
        /// 存在しているアドレスのUnitを削除し、新しい型のUnitを作成して返す
        /// 空きスロットに新しい型のUnitを登録する場合は作成したUnitを返す。
        /// </summary>
        /// <param name="newUnitType">作成するUnitのタイプ</param>
        /// <param name="address">論理アドレス</param>
        /// <returns>以前の型から新しい型に変換されたUnit</returns>
        public Unit AddOrConvertTo(Type newUnitType, int address)
        {
            // すでに同じアドレスのものが存在しているかどうか
            var targetUnit = this[address];

            // すでに同じアドレスのモノが存在していない
            if (targetUnit == null)
            {
                // With the address free, this behaves exactly like Add, including returning null
                // when construction fails.
                return this.Add(newUnitType, address);
            }

            // すでに同じアドレスであるが型が同じ場合なら
            if (targetUnit.GetType() == newUnitType)
            {
                // そのまま返す
                return targetUnit;
            }

            // すでに同じアドレスであるが型が違う場合なら、一度要素を削除してから新規作成する
            this.RemoveAt(address);

            // The old unit must be removed first, because the set treats the same CC and address
            // as a duplicate and would reject the new unit.
            var newUnit = this.Add(newUnitType, address);

            if (newUnit == null)
            {
                m_units.Add(targetUnit);
                return null;
            }

            // 新規作成したUnitに不定の値を移す
            newUnit.CopyPropertiesFrom(targetUnit);

            // Only the capacity values carry over from the old unit, while ModelName is reset to
            // its initial empty value.
            return newUnit;
        }

        /// <summary>
        /// Unitをタイプとアドレスを指定して作成、追加する。
        /// </summary>
        /// <param name="unitType">Unitのタイプ</param>
        /// <param name="address">論理アドレス</param>
        /// <returns>追加されたUnit</returns>
        public Unit Add(Type unitType, int address)
        {
            // 指定した情報で新規 new してみて
            var newUnit = Unit.Create(m_parent, unitType, address);

            // unitType と address が正しくないと newUnit は null 値になるので
            if (newUnit == null)
            {
                // 処理を終了する
                return null;
            }

            // 成功してれば要素追加
            if (m_units.Add(newUnit))
            {
                // SortedSet.Add returns false for a unit equal under CompareTo, so a second unit
                // at an occupied address is rejected.
                return newUnit;
            }

            return null;
        }

        /// <summary>
        /// 指定したアドレスを持つUnitをUnitListから削除する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        public void RemoveAt(int address)
        {
            // Because the set's ordering guarantees one unit per address, this removes at most one
            // unit, and it does nothing for an unknown address.
            m_units.RemoveWhere(u => u.Address == address);
        }

        /// <summary>
        /// 指定した条件に一致するUnitをUnitListから削除する。
        /// </summary>
        /// <param name="match">削除する要素の条件を表す Predicate</param>
        /// <returns>削除された要素数</returns>
        public int RemoveWhere(Predicate<Unit> match)
        {
            return m_units.RemoveWhere(match);
        }


        /// <summary>
        /// Unitの要素を全て削除する。
        /// </summary>
        public void Clear()
        {
            m_units.Clear();
        }

        /// <summary>
        /// Unitの列挙子を取得する。
        /// </summary>
        /// <returns>Unitの列挙子</returns>
        public IEnumerator<Unit> GetEnumerator()
        {
            return m_units.GetEnumerator();
        }

        /// <summary>
        /// Unitのシーケンスを列挙する。
        /// </summary>
        /// <returns>Unitの列挙子</returns>
        IEnumerator IEnumerable.GetEnumerator()
        {
            return m_units.GetEnumerator();
        }

    }
}
