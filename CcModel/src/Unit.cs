using System;

namespace CcModel
{
    /// <summary>
    /// Unitの親クラス。
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable]
    public abstract class Unit : IComparable<Unit>, IGetCurrentInstance<Unit>
    {
        /// <summary>
        /// 親要素のCC
        /// </summary>
        public CC ParentCc { get; private set; }

        /// <summary>
        /// 論理アドレス
        /// </summary>
        public int Address { get; private set; }

        /// <summary>
        /// モデル名
        /// </summary>
        public String ModelName { get; set; }

        /// <summary>
        /// 親要素のCCと論理アドレスを指定してUnitのインスタンスを作成する
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="address">論理アドレス</param>
        public Unit(CC parent, int address)
        {
            // ParentCc and Address have private setters, so they are fixed for the unit's lifetime
            // and the sorted order in UnitList stays valid.
            ParentCc = parent;
            Address = address;
            ModelName = "";
        }

        /// <summary>配賦基準冷媒系統上の機種 (室外側はOS、室内側はPAC)</summary>
        public XmlParser.XML_Apportion.ApportionRefSystemModelValues RefModel
        {
            get { return this is OutdoorUnit ? XmlParser.XML_Apportion.ApportionRefSystemModelValues.OS : XmlParser.XML_Apportion.ApportionRefSystemModelValues.PAC; }
        }

        /// <summary>
        /// 指定したUnitの型のインスタンスを作成する
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="unitType">作るUnitのType</param>
        /// <param name="address">論理アドレス</param>
        /// <returns>作られたUnitのインスタンス</returns>
        public static Unit Create(CC parent, Type unitType, int address)
        {
            try
            {
                // The type must have a public (CC, int) constructor; a wrong type or a constructor
                // that throws makes this return null instead of raising an exception.
                return System.Activator.CreateInstance(unitType, parent, address) as Unit;
            }
            catch
            {
                // Callers must check for null, because every failure, including a type that does
                // not derive from Unit, ends up here.
                return null;
            }
        }

        /// <summary>
        /// 指定したアドレスが室内機かを判定する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>室内機であれば true、さもなくば false</returns>
        public static bool IsIndoorAddress(int address)
        {
            return IndoorUnit.IsIndoorAddress(address);
        }
        
        /// <summary>
        /// 指定したアドレスが室外機かを判定する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>室外であれば true、さもなくば false</returns>
        public static bool IsOutdoorAddress(int address)
        {
            return OutdoorUnit.IsOutdoorAddress(address);
        }

        /// <summary>
        /// 指定したアドレスがリモコンかを判定する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>リモコンであれば true、さもなくば false</returns>
        public static bool IsRcAddress(int address)
        {
            return RCUnit.IsRcAddress(address);
        }
        
        /// <summary>
        /// 指定したアドレスが集中機器（スケジュール空調コントローラ、MC、AHC）かを判定する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>集中機器であれば true、さもなくば false</returns>
        public static bool IsScAddress(int address)
        {
            return SCUnit.IsScAddress(address);
        }

        /// <summary>
        /// 指定したアドレスがAHCかを判定する
        /// </summary>
        /// <param name="address">論理アドレス</param>
        /// <returns>AHCであれば true、さもなくば false</returns>
        public static bool IsAHCAddress(int address)
        {
            return AHC.IsAHCAddress(address);
        }

        /// <summary>
        /// 指定した Unit から各プロパティ（ModelName を除く）の値を
        /// 現在のインスタンスに設定する
        /// </summary>
        /// <param name="copySrc"></param>
        public void CopyPropertiesFrom(Unit copySrc)
        {
            // Only the capacity groups the target type implements are copied, and the source must
            // implement the same interface for anything to be copied.
            if (this is IUnitIndoorCapacity)
            {
                (this as IUnitIndoorCapacity).CopyIndoorCapacity(copySrc);
            }

            if (this is IUnitOutdoorCapacity)
            {
                (this as IUnitOutdoorCapacity).CopyOutdoorCapacity(copySrc);
            }
        }

        /// <summary>
        /// 親要素のネットワークアドレスと論理アドレスを比較する
        /// </summary>
        /// <param name="other">比較対象の Unit</param>
        /// <returns></returns>
        public int CompareTo(Unit other)
        {
            // Units are ordered by their CC first and then by address, and this order is also the
            // identity that SortedSet uses.
            if (this.ParentCc.CompareTo(other.ParentCc) != 0)
            {
                return this.ParentCc.CompareTo(other.ParentCc);
            }

            // Subtracting the addresses cannot overflow because addresses stay between 0 and 250;
            // two units under the same CC with the same address compare as equal.
            return this.Address - other.Address;
        }

        /// <summary>
        /// 操作対象となるインスタンスを CcModelController から取得する
        /// </summary>
        /// <returns></returns>
        public virtual Unit GetCurrentInstance()
        {
            var latestCc = this.ParentCc.GetCurrentInstance();

            // This returns null when the owning CC no longer exists, and callers such as
            // UpdateInstance then drop the unit.
            if (latestCc == null) return null;

            // The lookup is by address only, so the returned unit may be of a different type than
            // this one, or null.
            var latestUnit = latestCc.Units[this.Address];

            return latestUnit;
        }
    }
}
