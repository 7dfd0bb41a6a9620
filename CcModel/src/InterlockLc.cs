/*
 * Stores interlock settings, one InterlockLc per output-side unit, keyed by that unit's address,
 * each holding a sorted set of input-side units. Add creates a setting the first time an output
 * address is used, and otherwise appends inputs to the existing one. Lookups go by output address
 * directly, or by a linear scan for an input address. Update re-resolves each output unit, swaps
 * in a new instance when it differs, refreshes the inputs and drops settings whose output is gone
 * or whose inputs are empty.
 */
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
	/// <summary>
	/// インターロック情報
	/// </summary>
	[System.Serializable()]
	public class InterlockLcSetting
	{
		#region プロパティ

		public IEnumerable<InterlockLc> Settings
		{
			get { return this.m_settings.Values.AsEnumerable(); }
		}

		#endregion

		#region フィールド

		/// <summary>キー：インターロック出力ユニットのアドレス、値：IL設定情報</summary>
		private SortedDictionary<int, InterlockLc> m_settings = new SortedDictionary<int, InterlockLc>();

		#endregion

		#region コンストラクタ

		internal InterlockLcSetting()
		{
		}

		#endregion

		#region メソッド

		/// <summary>
		/// Direct key lookup; returns null when no setting uses this output address.
		/// </summary>
		public InterlockLc GetSettingByOutAddress(int ilOutUnitAddress)
		{
			if (this.m_settings.ContainsKey(ilOutUnitAddress))
				return this.m_settings[ilOutUnitAddress];

			return null;
		}
		public InterlockLc GetSettingByInAddress(int ilInUnitAddress)
		{
			// Scans settings in ascending output address and returns the first that holds an input
			// unit at this address, or null. A later setting with the same input is not reported.
			return this.m_settings.Values.FirstOrDefault(
				(s) => s.InterlockInUnits.Count(
					(u) => u.Address == ilInUnitAddress) > 0);
		}

		/// <summary>
		/// インターロック設定を初期化します
		/// </summary>
		public void ClearAllSettings()
		{
			this.m_settings.Clear();
		}

		/// <summary>
		/// インターロック設定する（1台）
		/// </summary>
		/// <param name="ilOutUnit">インターロック出力側（IC/LC）</param>
		/// <param name="ilInUnits">インターロック入力側室内機</param>
		public InterlockLc Add(Unit ilOutUnit, Unit ilInUnits)
		{
			return this.Add(ilOutUnit, new Unit[]{ ilInUnits });
		}

		/// <summary>
		/// インターロック設定する
		/// </summary>
		/// <param name="ilOutUnit">インターロック出力側（IC/LC）</param>
		/// <param name="ilInUnits">インターロック入力側室内機配列</param>
		/// <returns>インターロック設定情報</returns>
		public InterlockLc Add(Unit ilOutUnit, Unit[] ilInUnits)
		{
			InterlockLc setting;
			// When the output address is already registered, the inputs are merged into its set.
			// The stored output unit object is kept, even if ilOutUnit is a different instance.
			if (this.m_settings.ContainsKey(ilOutUnit.Address))
			{
				setting = this.m_settings[ilOutUnit.Address];
				foreach (Unit u in ilInUnits)
					setting.m_interlockInUnits.Add(u);
			}
			else
			{
				// The constructor copies ilInUnits into a new SortedSet, so later changes to the
				// array do not affect the setting.
				setting = new InterlockLc(ilOutUnit, ilInUnits);
				this.m_settings.Add(ilOutUnit.Address, setting);
			}

			return setting;
		}

		/// <summary>
		/// ネットワーク構成プレビュー処理結果でIDが作り直された機器があった場合に、
		/// ID更新処理と、IDが更新されたためにネットワーク上から削除されてしまった機器の実体を削除する処理を行います
		/// </summary>
		public void Update()
		{
			// Iterates a snapshot so that entries can be removed inside the loop.
			foreach (var pair in this.m_settings.ToArray())
			{
				var value = pair.Value;

				// A current instance that is not an IUnitInterLock counts as missing, because the
				// as cast yields null.
				IUnitInterLock ilOut = value.InterlockOutUnit.GetCurrentInstance() as IUnitInterLock;
				if (ilOut == null)
				{
					// IL出力側機器が削除されていたら設定も削除
					this.m_settings.Remove(pair.Key);
					// Skips the input refresh for an entry that was just removed.
					continue;
				}
				else if (ilOut.Equals(value.InterlockOutUnit) == false)
				{
					// アドレスが同じだが生成し直される場合もあるので新しいものに更新する
					value.InterlockOutUnit = (Unit)ilOut;
				}

				// IL入力側室内機の更新
				value.m_interlockInUnits.UpdateInstance(typeof(IUnitInterLockIndoor));

				// すべて削除されていたら設定情報を削除
				if (value.m_interlockInUnits.Count == 0)
					this.m_settings.Remove(pair.Key);
			}
		}

		#endregion
	}

	/// <summary>
	/// インターロックの設定情報クラス
	/// </summary>
	[System.Serializable()]
	public class InterlockLc : System.IComparable<InterlockLc>
	{
		#region プロパティ

		public Unit InterlockOutUnit
		{
			get { return this.m_interlockOutUnit; }
			// The internal setter lets Update swap in the regenerated output unit, while outside
			// code can only read it.
			internal set { this.m_interlockOutUnit = value; }
		}

		public IEnumerable<Unit> InterlockInUnits
		{
			get { return m_interlockInUnits; }
		}

		#endregion
		#region フィールド

		private Unit m_interlockOutUnit { get; set; }
		internal SortedSet<Unit> m_interlockInUnits { get; private set; }

		#endregion

		#region コンストラクタ

		internal InterlockLc(Unit ilOut, Unit[] ilIn)
		{
			this.m_interlockOutUnit = ilOut;
			this.m_interlockInUnits = new SortedSet<Unit>(ilIn);
		}

		#endregion
		#region メソッド
		#region IComparable<InterlockLc>

		public int CompareTo(InterlockLc other)
		{
			// Ordering relies entirely on the comparison between the two output units.
			return this.InterlockOutUnit.CompareTo(other.InterlockOutUnit);
		}

		#endregion
		#endregion
	}
}
