/*
 * Keeps power-limit settings as a map from power-limit block number to an EnergyBlock, each
 * holding a sorted set of control blocks and a sorted set of units that belong to controllers.
 * Callers fill an entry through the Add overloads, which create the entry on first use through
 * getSetting. They read entries through Get, Settings or the two Find methods, which search member
 * sets by controller sub-number. The removal methods and Update prune members and then drop any
 * entry they leave with no blocks and no units.
 */
using System.Collections.Generic;
using System.Linq;

namespace CcModel {

	/// <summary>
	/// 電力制限情報
	/// </summary>
	[System.Serializable()]
	public class EnergyBlockSetting {

		#region プロパティ

		/// <summary>
		/// Entries come out in ascending block number, because the backing store is a
		/// SortedDictionary.
		/// </summary>
		public IEnumerable<EnergyBlock> Settings {
			get { return m_settings.Values.AsEnumerable(); }
		}

		#endregion

		#region フィールド

		/// <summary>
		/// The key is the power-limit block number and matches the value's EneBlockNo, since
		/// getSetting is the only place that adds entries.
		/// </summary>
		private SortedDictionary<int, EnergyBlock> m_settings = new SortedDictionary<int, EnergyBlock>();

		#endregion

		#region コンストラクタ

		public EnergyBlockSetting() {
		}

		#endregion

		#region メソッド

		/// <summary>
		/// 指定された電力制限ブロック番号のブロック情報を取得します
		/// </summary>
		/// <param name="eneBlockNo">電力制限ブロック番号</param>
		/// <returns>指定された電力制限ブロック番号に設定されたブロック番号とブロック名</returns>
		public EnergyBlock Get(int eneBlockNo) {
			// A missing number yields null instead of throwing, unlike SetEneBlockName.
			if (m_settings.ContainsKey(eneBlockNo))
				return m_settings[eneBlockNo];
			return null;
		}
		/// <summary>
		/// Linear search over entries in ascending number. It returns the first entry whose units
		/// include one with this address under a controller with this sub-number, or null. The
		/// address alone is not treated as unique.
		/// </summary>
		public EnergyBlock FindByUnitAddress(int ccSubNo, int address) {
			return Settings.FirstOrDefault(
				(b) => b.Units.FirstOrDefault(
					(u) => u.ParentCc.CcSubNo == ccSubNo && u.Address == address) != null);
		}
		/// <summary>
		/// Same search as FindByUnitAddress, but matches a control block by its controller
		/// sub-number and block number.
		/// </summary>
		public EnergyBlock FindByBlockNo(int ccSubNo, int blockNo) {
			return Settings.FirstOrDefault(
				(b) => b.Blocks.FirstOrDefault(
					(opeBlk) => opeBlk.ParentCc.CcSubNo == ccSubNo && opeBlk.No == blockNo) != null);
		}

		/// <summary>
		/// 存在しているすべての電力制限設定の削除
		/// </summary>
		public void ClearAllSettings() {
			m_settings.Clear();
		}

		/// <summary>
		/// 指定された管理機器に属している電力制限設定の削除
		/// </summary>
		/// <param name="ccNo">管理機器のユニットアドレス</param>
		public void ClearAllSettings(CcID ccNo) {
			// EnergyBlockに格納されているUnitの削除
			foreach (var pair in m_settings.ToArray()) {
				// The loop runs over a ToArray snapshot, so removing an entry from m_settings
				// below does not break the enumeration.
				var eneBlockNo = pair.Key;
				var value = pair.Value;
				// Unit
				value.m_units.RemoveWhere(u => u.ParentCc.ID.Equals(ccNo));
				value.m_blocks.RemoveWhere(b => b.ParentCc.ID.Equals(ccNo));
				// EnergyBlock 番号1に対してNo.1から64のブロックが設定されていて、
				// そのうち制御機器1,2に関するブロックのみを登録しているような状況の場合、
				// EnergyBlockには既にブロックはないが番号は残っているので削除
				if (value.Units.Count() == 0 && value.Blocks.Count() == 0) {
					m_settings.Remove(eneBlockNo);
				}
			}
		}

		/// <summary>
		/// 指定された電力制限ブロック情報の削除
		/// </summary>
		/// <param name="eneBlockNo">電力制限ブロック番号</param>
		public void Remove(int eneBlockNo) {
			m_settings.Remove(eneBlockNo);
		}

		#region 電力制限設定の登録

		/// <summary>
		/// 指定されたブロック番号に室内機を新しく追加します
		/// </summary>
		/// <param name="eneBlockNo">ブロック情報を登録するブロック番号</param>
		/// <param name="unit">登録する室外機/個別ルーム</param>
		/// <returns>ブロックに登録された室外機/個別ルーム</returns>
		public EnergyBlock Add(int eneBlockNo, IUnitEnergyBlock unit) {
			// Wraps the single unit in an array and delegates, so both overloads share the
			// creation of the entry.
			return Add(eneBlockNo, new IUnitEnergyBlock[] { unit });
		}

		/// <summary>
		/// 指定されたブロック番号に室内機を新しく追加します
		/// </summary>
		/// <param name="eneBlockNo">ブロック情報を登録するブロック番号</param>
		/// <param name="units">登録する室外機/個別ルームの配列</param>
		/// <returns>ブロックに登録された室外機/個別ルームの配列</returns>
		public EnergyBlock Add(int eneBlockNo, IUnitEnergyBlock[] units) {
			// An entry is created for a new number even when units is empty, which leaves an entry
			// with no members.
			EnergyBlock setting = getSetting(eneBlockNo);
			foreach (IUnitEnergyBlock unit in units) {
				// Each unit is cast to Unit, so an IUnitEnergyBlock implementation that is not a
				// Unit throws InvalidCastException. The set ignores an element that compares equal
				// to one it already holds.
				setting.m_units.Add((Unit)unit);
			}
			return setting;
		}

		/// <summary>
		/// 指定されたブロック番号にブロックを新しく追加します
		/// </summary>
		/// <param name="eneBlockNo">ブロック情報を登録するブロック番号</param>
		/// <param name="block">登録する制御ブロック</param>
		/// <returns>ブロックの設定に登録された制御ブロック</returns>
		public EnergyBlock Add(int eneBlockNo, Block block) {
			return Add(eneBlockNo, new Block[] { block });
		}

		/// <summary>
		/// 指定されたブロック番号にブロックを新しく追加します
		/// </summary>
		/// <param name="eneBlockNo">ブロック情報を登録するブロック番号</param>
		/// <param name="blocks">ブロックの配列</param>
		/// <returns>ブロックの設定に登録されたブロックの配列</returns>
		public EnergyBlock Add(int eneBlockNo, Block[] blocks) {
			EnergyBlock setting = getSetting(eneBlockNo);
			foreach (Block block in blocks) {
				setting.m_blocks.Add(block);
			}
			return setting;
		}

		/// <summary>
		/// Get-or-create: returns the existing entry or registers a new empty one under eneBlockNo,
		/// so repeated Add calls accumulate into one entry.
		/// </summary>
		private EnergyBlock getSetting(int eneBlockNo) {
			EnergyBlock setting = null;
			if (m_settings.ContainsKey(eneBlockNo))
				setting = m_settings[eneBlockNo];
			else {
				setting = new EnergyBlock(eneBlockNo);
				m_settings.Add(eneBlockNo, setting);
			}
			return setting;
		}

		#endregion

		/// <summary>
		/// 指定された電力制限のブロック名を変更します
		/// </summary>
		/// <param name="eneBlockNo">電力制限のブロック番号</param>
		/// <param name="eneBlockName">変更するブロック名</param>
		public void SetEneBlockName(int eneBlockNo, string eneBlockName) {
			// The number must already be registered, because the dictionary indexer throws
			// KeyNotFoundException otherwise.
			m_settings[eneBlockNo].Name = eneBlockName;
		}

		/// <summary>
		/// 室内機を削除します
		/// </summary>
		/// <param name="eneBlockNo">電力制限ブロック番号</param>
		/// <param name="ccSubNo">管理機器のユニットアドレス</param>
		/// <param name="delAdrs">削除対象の室内機アドレス</param>
		public void RemoveUnits(int eneBlockNo, int ccSubNo, IEnumerable<int> delAdrs) {
			// An unknown block number is ignored.
			if (m_settings.ContainsKey(eneBlockNo) == false)
				return;
			EnergyBlock setting = m_settings[eneBlockNo];
			// A unit is removed only if its controller sub-number matches and its address is in
			// delAdrs; an empty delAdrs removes nothing.
			setting.m_units.RemoveWhere(
				u => u.ParentCc.CcSubNo == ccSubNo && delAdrs.Contains(u.Address));

			// 電力制限ブロックに1台も設定されていなければ、その電力制限ブロック番号を削除
			if (setting.m_blocks.Count == 0 && setting.m_units.Count == 0)
				m_settings.Remove(setting.EneBlockNo);
		}

		/// <summary>
		/// ネットワーク構成プレビュー処理結果でIDが作り直された機器があった場合に、
		/// ID更新処理と、IDが更新されたためにネットワーク上から削除されてしまった機器の実体を削除する処理を行います
		/// </summary>
		public void Update() {
			// Iterates a snapshot so that emptied entries can be removed inside the loop.
			foreach (var pair in m_settings.ToArray()) {
				var value = pair.Value;
				value.m_blocks.UpdateInstance();
				value.m_units.UpdateInstance(typeof(IUnitEnergyBlock));
				// 全て削除されていたらブロックの設定も削除
				if (value.m_blocks.Count == 0 && value.m_units.Count == 0)
					m_settings.Remove(pair.Key);
			}
		}

		/// <summary>
		/// Returns false for null and for groups whose GroupType is CEH, CH or CHE, and true for
		/// every other type, including DC and Unknown.
		/// </summary>
		public static bool IsArrangeableGroup(Group group) {
			if (group == null)
				return false;
			if (group.GroupType == CcModel.Group.GroupTypeList.CEH)
				return false;
			if (group.GroupType == CcModel.Group.GroupTypeList.CH)
				return false;
			if (group.GroupType == CcModel.Group.GroupTypeList.CHE)
				return false;
			return true;
		}
		#endregion
	}

	/// <summary>
	/// 電力制限情報
	/// </summary>
	[System.Serializable()]
	public class EnergyBlock : System.IComparable<EnergyBlock> {

		#region プロパティ

		/// <summary>
		/// Set only by the constructor; it is also the sort key used by CompareTo.
		/// </summary>
		public int EneBlockNo { get; private set; }

		public string Name { get; set; }

		public IEnumerable<Block> Blocks {
			get { return this.m_blocks; }
		}
		public IEnumerable<Unit> Units {
			get { return this.m_units; }
		}
		#endregion
		#region フィールド

		/// <summary>
		/// Internal, so EnergyBlockSetting can change membership while outside code gets the sets
		/// only as IEnumerable through Blocks and Units.
		/// </summary>
		internal SortedSet<Block> m_blocks { get; private set; }
		internal SortedSet<Unit> m_units { get; private set; }
		#endregion

		#region コンストラクタ

		/// <summary>
		/// Internal, so entries are created through EnergyBlockSetting.getSetting; the name starts
		/// as an empty string.
		/// </summary>
		internal EnergyBlock(int eneBlockNo) {
			this.EneBlockNo = eneBlockNo;

			this.Name = string.Empty;
			this.m_blocks = new SortedSet<Block>();
			this.m_units = new SortedSet<Unit>();
		}

		#endregion

		#region メソッド
		#region IComparable<EnergyBlock>

		/// <summary>
		/// Orders by EneBlockNo ascending: a negative result means this block number is the smaller
		/// one.
		/// </summary>
		public int CompareTo(EnergyBlock other) {
			return this.EneBlockNo - other.EneBlockNo;
		}

		#endregion
		#endregion
	}
}
