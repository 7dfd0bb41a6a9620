/*
 * Models the groups registered on one controller (CC). GroupSetting maps group numbers to Group
 * objects, each either a UnitGroup holding units or a DcGroup holding contacts of control devices.
 * The single-item AddUnit and AddContact append to an existing group but refuse to mix kinds and
 * return null instead. The list-based AddUnit and AddDC overwrite the group's name, icon and
 * members, and replace a group of the other kind. UnitGroup derives its type, member attribute,
 * EOA flag and default icon from the units it holds, so these values change as members change.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel {
	/// <summary>
	/// システム情報（グループ）クラス
	/// </summary>
	[Serializable]
	public class GroupSetting {
		#region プロパティ

		/// <summary>
		/// グループ情報を取得します
		/// </summary>
		public IEnumerable<Group> Settings {
			// Values of the SortedDictionary, so groups come out in ascending group number.
			get { return this.m_settings.Values.AsEnumerable(); }
		}
		/// <summary>
		/// DCグループのみ列挙
		/// </summary>
		public IEnumerable<DcGroup> DcGroupSettings {
			// Builds a new list on each read, so callers may remove groups from m_settings while
			// iterating the result, as Update does.
			get {
				var dcGroups = new List<DcGroup>();
				foreach (DcGroup group in this.m_settings.Values.Where(g => g is DcGroup)) {
					dcGroups.Add(group);
				}
				return dcGroups;
			}
		}
		/// <summary>
		/// ユニットグループのみ列挙
		/// </summary>
		public IEnumerable<UnitGroup> UnitGroupSettings {
			// Same filtering as DcGroupSettings, copying the unit groups into a fresh list on each
			// read.
			get {
				var unitGroups = new List<UnitGroup>();
				foreach (UnitGroup group in this.m_settings.Values.Where(g => g is UnitGroup)) {
					unitGroups.Add(group);
				}
				return unitGroups;
			}
		}
		#endregion
		#region フィールド

		/// <summary>
		/// The controller passed to every group created here; it becomes each group's ParentCc.
		/// </summary>
		private CC m_parentCc;
		private SortedDictionary<int, Group> m_settings = new SortedDictionary<int, Group>();
		#endregion

		#region コンストラクタ
		internal GroupSetting(CC parent) {
			this.m_parentCc = parent;
		}
		#endregion

		#region メソッド

		/// <summary>
		/// 指定されたグループ番号のグループ情報を取得します
		/// </summary>
		/// <param name="groupNo">グループ番号</param>
		/// <returns>指定されたグループ番号のグループ情報</returns>
		public Group Get(int groupNo) {
			if (this.m_settings.ContainsKey(groupNo))
				return this.m_settings[groupNo];
			return null;
		}
		/// <summary>
		/// 指定されたグループ番号のグループ情報を取得します
		/// </summary>
		/// <param name="groupNo">グループ番号</param>
		/// <returns>指定されたグループ番号のグループ情報</returns>
		public UnitGroup GetUnitGroup(int groupNo) {
			// Returns null both when the number is unused and when it holds a DcGroup, because of
			// the as cast.
			return this.Get(groupNo) as UnitGroup;
		}
		/// <summary>
		/// 指定されたグループ番号のグループ情報を取得します
		/// </summary>
		/// <param name="groupNo">グループ番号</param>
		/// <returns>指定されたグループ番号のグループ情報</returns>
		public DcGroup GetDcGroup(int groupNo) {
			// Null when the number is absent or when it holds a UnitGroup.
			return this.Get(groupNo) as DcGroup;
		}
		/// <summary>
		/// 指定されたネットワークアドレスを含むグループを検索
		/// </summary>
		/// <param name="address"></param>
		/// <returns></returns>
		public Group FindUnitgroupByAddress(int address) {
			// Linear search in ascending group number. The first unit group with a unit at this
			// address wins, so a later group holding the same address is not reported.
			foreach (var group in this.UnitGroupSettings) {
				if (group.Units.FirstOrDefault(u => u.Address == address) != null)
					return group;
			}
			return null;
		}
		/// <summary>
		/// 指定されたネットワークアドレスから参照している
		/// DCグループを探す
		/// </summary>
		/// <param name="dcAddress"></param>
		/// <returns></returns>
		public IEnumerable<DcGroup> FindDcgroupByAddress(int dcAddress) {
			// Collects every DC group that has at least one contact whose parent device has this
			// address.
			var groups = new List<DcGroup>();
			foreach (var group in this.DcGroupSettings) {
				if (group.Contacts.FirstOrDefault(c => c.ParentDC.Address == dcAddress) != null)
					groups.Add(group);
			}
			// Returns null instead of an empty list when no group matches, so callers must check
			// for null.
			return groups.Count == 0 ? null : groups;
		}
		/// <summary>
		/// 指定された制御機器・接点から参照しているDCグループを探す
		/// </summary>
		/// <param name="dcAddress">制御機器の統合ネットワークアドレス</param>
		/// <param name="contactNo">接点番号</param>
		/// <returns></returns>
		public DcGroup FindDcgroupByContact(int dcAddress, int contactNo) {
			// Both the device address and the contact number must match. The first DC group in
			// group-number order is returned, or null if none matches.
			foreach (var group in this.DcGroupSettings) {
				if (group.Contacts.FirstOrDefault(c =>
					c.ParentDC.Address == dcAddress
					&& c.No == contactNo) != null)
					return group;
			}
			return null;
		}
		#region グループ登録削除

		/// <summary>
		/// グループ設定を初期化します
		/// </summary>
		public void ClearAllSettings() {
			this.m_settings.Clear();
		}

		/// <summary>
		/// グループ情報に室内機の情報を登録します
		/// </summary>
		/// <param name="groupNo">登録するグループ番号</param>
		/// <param name="unit">室内機の情報</param>
		public UnitGroup AddUnit(int groupNo, Unit unit) {
			// An unused number makes Get return null, which leads to creating a new UnitGroup; a
			// newly created group skips the kind check below.
			Group group = Get(groupNo);
			if (group == null) {
				group = new UnitGroup(this.m_parentCc, groupNo);
				this.m_settings.Add(groupNo, group);
			} else {
				if (group is DcGroup) //設定済みのグループ番号がDCグループだった場合は上書をしない（UI側でエラーメッセージにて通知）
					return null; // 外部に公開している関数でobjectを返すのは避けたいのでとりあえずnull
				// Unknown, RCUnit, SCUnit and AHC units skip this check. Any other unit joins an
				// existing group only if its runtime type equals GroupAttribute, or GroupAttribute
				// is still Unknown. Example: a group whose first indoor-address member is an IC
				// rejects an LC unit with null, while a group with no such member reports Unknown
				// and accepts it.
				if (!(unit is Unknown || unit is RCUnit || unit is SCUnit || unit is AHC)
					&& group.GroupAttribute != unit.GetType() && group.GroupAttribute != typeof(Unknown))
					return null;
			}
			((UnitGroup)group).m_units.Add(unit);
			return (UnitGroup)group;

		}

		/// <summary>
		/// グループ情報に制御機器情報を登録します
		/// </summary>
		/// <param name="groupNo">登録するグループ番号</param>
		/// <param name="contact">接点の情報</param>
		public DcGroup AddContact(int groupNo, Contact contact) {
			Group group = Get(groupNo);
			if (group is UnitGroup)
				return null; //設定済みのグループ番号が室内機グループだった場合は上書をしない（UI側でエラーメッセージにて通知）

			// Reached only for an unused number or an existing DcGroup. A new DcGroup starts with
			// Prohibited operation and MonitorOuput view.
			if (group == null) {
				group = new DcGroup(this.m_parentCc, groupNo);
				this.m_settings.Add(groupNo, group);
			}
			((DcGroup)group).m_contacts.Add(contact);
			return (DcGroup)group;

		}

		/// <summary>
		/// グループ情報に室内機の情報を登録します
		/// </summary>
		/// <param name="grpNo">登録するグループ番号</param>
		/// <param name="grpName">グループ名称</param>
		/// <param name="iconNo">アイコン番号</param>
		/// <param name="unitList">室内機情報リスト</param>
		public Group AddUnit(int grpNo, string grpName, int iconNo, List<Unit> unitList) {
			Group group;
			UnitGroup unitGroup;
			// A number held by a DcGroup is replaced by a fresh UnitGroup and its contacts are
			// discarded, so this overload overrides the refusal applied by the single-unit
			// AddUnit.
			if (this.m_settings.ContainsKey(grpNo)) {
				group = this.m_settings[grpNo];
				if (group is DcGroup) {
					this.m_settings.Remove(grpNo);
					unitGroup = new UnitGroup(this.m_parentCc, grpNo);
					this.m_settings.Add(unitGroup.GroupNo, unitGroup);
				} else {
					unitGroup = group as UnitGroup;
				}
			} else {
				unitGroup = new UnitGroup(this.m_parentCc, grpNo);
				this.m_settings.Add(unitGroup.GroupNo, unitGroup);
			}

			// 上書きで情報更新
			unitGroup.GroupName = grpName;
			unitGroup.Icon = iconNo;
			// Existing members are cleared before the list is copied, so the group ends with only
			// the units in unitList; units that compare equal collapse into one.
			unitGroup.m_units.Clear();
			foreach (Unit unit in unitList) {
				unitGroup.m_units.Add(unit);
			}
			return unitGroup;
		}
		/// <summary>
		/// グループ情報に制御機器の情報を登録します
		/// </summary>
		/// <param name="grpNo">登録するグループ番号</param>
		/// <param name="grpName">グループ名称</param>
		/// <param name="iconNo">アイコン番号</param>
		/// <param name="operation">接点グループ操作方式</param>
		/// <param name="view">接点グループ表示方式</param>
		/// <param name="conList">接点リスト</param>
		public Group AddDC(int grpNo, string grpName, int iconNo, DcGroup.DcOperationType operation, DcGroup.DcViewType view, List<Contact> conList) {
			Group group;
			DcGroup dcGroup;
			// Mirror of the list-based AddUnit: a UnitGroup on this number is replaced by a new
			// DcGroup, then name, icon, operation, view and contacts are all overwritten.
			if (this.m_settings.ContainsKey(grpNo)) {
				group = this.m_settings[grpNo];
				if (group is UnitGroup) {
					this.m_settings.Remove(grpNo);
					dcGroup = new DcGroup(this.m_parentCc, grpNo);
					this.m_settings.Add(dcGroup.GroupNo, dcGroup);
				} else {
					dcGroup = group as DcGroup;
				}
			} else {
				dcGroup = new DcGroup(this.m_parentCc, grpNo);
				this.m_settings.Add(dcGroup.GroupNo, dcGroup);
			}

			// 上書きで情報更新
			dcGroup.GroupName = grpName;
			dcGroup.Icon = iconNo;
			dcGroup.OperationType = operation;
			dcGroup.ViewType = view;
			dcGroup.m_contacts.Clear();
			foreach (Contact contact in conList) {
				dcGroup.m_contacts.Add(contact);
			}
			return dcGroup;
		}

		/// <summary>
		/// グループ情報を削除します
		/// </summary>
		/// <param name="delGrpNo">削除対象のグループ番号</param>
		public void Remove(int delGrpNo) {
			// An unused group number is ignored.
			if (this.m_settings.ContainsKey(delGrpNo))
				this.m_settings.Remove(delGrpNo);
		}
		#endregion

		/// <summary>
		/// グループ設定更新（ネットワーク構成プレビュー処理結果でIDが作り直された機器があった場合に、
		/// ID更新処理と、IDが更新されたためにネットワーク上から削除されてしまった機器の実体を削除する処理を行う）
		/// </summary>
		public void Update() {
			// A unit group is removed when no IndoorUnit is left after the refresh, even if RC, SC
			// or AHC units still remain in it.
			foreach (var group in this.UnitGroupSettings.ToArray()) {
				group.m_units.UpdateInstance(typeof(IUnitGroup));
				if (group.IndoorUnits.Count() == 0)
					this.m_settings.Remove(group.GroupNo);
			}
			foreach (var group in this.DcGroupSettings.ToArray()) {
				// A DC group is removed when it has no contacts left after the refresh.
				group.m_contacts.UpdateInstance();
				if (group.m_contacts.Count == 0)
					this.m_settings.Remove(group.GroupNo);
			}
		}
		/// <summary>
		/// CHMグループの削除
		/// </summary>
		public void DeleteCHMGroup() {
			//指定したグループの削除
			var deleteList = this.Settings.Where(g => g.GroupType == Group.GroupTypeList.CHM).Select(g => g.GroupNo).Distinct().ToList();
			// Group numbers are gathered into a list first, so removal does not modify m_settings
			// while its values are being enumerated.
			foreach (int groupNo in deleteList) {
				this.Remove(groupNo);
			}
		}
		#endregion
	}

	/// <summary>
	/// グループ情報（基底クラス）
	/// </summary>
	[Serializable]
	public abstract class Group : IComparable<Group>, IGetCurrentInstance<Group> {
		/// <summary>
		/// Group kinds: UnitGroup reports one based on its members, and DcGroup always reports DC.
		/// </summary>
		public enum GroupTypeList {
			/// <summary>
			/// ハフ接続IC
			/// </summary>
			IC,
			/// <summary>
			/// AIC
			/// </summary>
			AIC,
			/// <summary>
			/// BU
			/// </summary>
			BU,
			/// <summary>
			/// 温水エアコン
			/// </summary>
			WH,
			/// <summary>
			/// ダムパ用
			/// </summary>
			CEH,
			/// <summary>
			/// CH
			/// </summary>
			CH,
			/// <summary>
			/// CHE用
			/// </summary>
			CHE,
			/// <summary>
			/// CHM用
			/// </summary>
			CHM,
			/// <summary>
			/// LC
			/// </summary>
			LC,
			/// <summary>
			/// ICHH
			/// </summary>
			ICHH,
			/// <summary>
			/// DC
			/// </summary>
			DC,
			/// <summary>
			/// その他
			/// </summary>
			Unknown,
			/// <summary>
			/// 単独グループ
			/// </summary>
			StandAlone,
			/// <summary>
			/// 代表室内機制御グループ
			/// </summary>
			RepresentativeIndoorUnitControl,
			/// <summary>
			/// バックアップグループ
			/// </summary>
			BACKUP,
		}

		#region プロパティ
		/// <summary>
		/// 親CC
		/// </summary>
		public CC ParentCc { get; private set; }
		/// <summary>
		/// グループの種類を返します
		/// </summary>
		public abstract Group.GroupTypeList GroupType { get; }
		/// <summary>
		/// グループに所属する機器の種類を返します
		/// </summary>
		public abstract Type GroupAttribute { get; }
		/// <summary>
		/// EOAサーキットかどうかを返す（ICに対してのみ有効）
		/// </summary>
		public abstract bool IsEOA { get; }
		/// <summary>
		/// グループ番号
		/// </summary>
		public int GroupNo { get; set; }
		/// <summary>
		/// グループ名
		/// </summary>
		public string GroupName { get; set; }
		/// <summary>
		/// アイコン番号
		/// </summary>
		public int Icon { get; set; }
		#endregion
		#region コンストラクタ

		/// <summary>
		/// Base constructor sets an empty name and icon 0; each subclass creates its own member
		/// set.
		/// </summary>
		internal Group(CC parent, int groupNo) {
			this.ParentCc = parent;
			this.GroupNo = groupNo;
			this.GroupName = string.Empty;
			this.Icon = 0;
		}

		#endregion

		#region メソッド

		/// <summary>
		/// Orders groups by parent CC first, then by group number within one CC.
		/// </summary>
		public int CompareTo(Group other) {
			if (this.ParentCc.CompareTo(other.ParentCc) != 0)
				return this.ParentCc.CompareTo(other.ParentCc);
			return this.GroupNo - other.GroupNo;
		}
		/// <summary>
		/// GroupNoを使用して現在のインスタンスを取得
		/// </summary>
		/// <returns></returns>
		public Group GetCurrentInstance() {
			// Resolves the group through the current instance of its CC. It returns null when the
			// CC no longer exists or has no group with this number, and the result may be a
			// different object from this one.
			CC cc = this.ParentCc.GetCurrentInstance();
			if (cc == null)
				return null;

			return cc.Group.Get(this.GroupNo);
		}

		/// <summary>
		/// このグループのデフォルトアイコン番号を返します。
		/// </summary>
		/// <returns></returns>
		public abstract int GetDefaultIconNo();
		#endregion

	}

	/// <summary>
	/// 機器グループ
	/// </summary>
	[Serializable]
	public class UnitGroup : Group {
		/// <summary>
		/// 一般室内機 / 共通のデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO = 1;
		/// <summary>
		/// LC のデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO_LC = 41;
		/// <summary>
		/// メディアコンバータ（BU、温水エアコン、ダムパ）のデフォルトアイコン番号（英語版）
		/// </summary>
		public const int DEFAULT_ICON_NO_BUWHCEH = 42;
		/// <summary>
		/// メディアコンバータ（BU、温水エアコン、ダムパ）のデフォルトアイコン番号（日本語版）
		/// </summary>
		public const int DEFAULT_ICON_NO_BUWHCEH_JA = 71;
		/// <summary>
		/// CHのデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO_CH = 44;
		/// <summary>
		/// CHE のデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO_CHE = 46;
		/// <summary>
		/// ICHH のデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO_ICHH = 43;

		/// <summary>
		/// Sorted by Unit's own comparison, which also fixes the order in which GroupType and
		/// GroupAttribute scan the members.
		/// </summary>
		internal SortedSet<Unit> m_units { get; private set; }

		public IEnumerable<Unit> Units { get { return this.m_units; } }
		/// <summary>
		/// グループに所属している室内機一覧
		/// </summary>
		public IEnumerable<Unit> IndoorUnits {
			// The filtered views are lazy and reflect the set's contents at the time they are
			// enumerated.
			get { return this.m_units.Where(u => u is IndoorUnit); }
		}
		public IEnumerable<Unit> RcUnits {
			get { return this.m_units.Where(u => u is RCUnit); }
		}
		public IEnumerable<Unit> ScUnits {
			get { return this.m_units.Where(u => u is SCUnit); }
		}
		public IEnumerable<Unit> AhcUnits {
			get { return this.m_units.Where(u => u is AHC); }
		}
		/// <summary>
		/// グループタイプ
		/// </summary>
		public override GroupTypeList GroupType {
			// Scans units in set order and returns the kind of the first unit that matches any
			// listed type; units that match none are skipped. Example: members [Unknown, LC] yield
			// LC, and a group with no matching unit yields Unknown.
			get {
				// エクセルアドインと同じように常に1台目の機器がフィルタ条件になるようにする。
				foreach (Unit unit in Units) {
					if (unit is IC) return GroupTypeList.IC;
					if (unit is AIC) return GroupTypeList.AIC;
					if (unit is BU) return GroupTypeList.BU;
					if (unit is WH) return GroupTypeList.WH;
					if (unit is CcModel.CEh) return GroupTypeList.CEH;
					if (unit is CH) return GroupTypeList.CH;
					if (unit is CHE) return GroupTypeList.CHE;
					if (unit is LC) return GroupTypeList.LC;
					if (unit is ICHH) return GroupTypeList.ICHH;
					if (unit is CHM) return GroupTypeList.CHM;
				}
				return GroupTypeList.Unknown;
			}
		}
		/// <summary>
		/// グループに登録されているインスタンスの型情報
		/// </summary>
		public override Type GroupAttribute {
			// Uses the runtime type of the first member at an indoor address that is not Unknown.
			// Example: a group holding only Unknown units or units at non-indoor addresses reports
			// typeof(Unknown), which lets AddUnit accept any unit type.
			get {
				Type groupAttr = typeof(Unknown);
				Unit unit = Units.FirstOrDefault(u => Unit.IsIndoorAddress(u.Address) && !(u is Unknown));
				if (unit != null)
					groupAttr = unit.GetType();
				return groupAttr;
			}
		}
		/// <summary>
		/// EOAサーキットならtrue、そうでなければfalse
		/// </summary>
		public override bool IsEOA {
			get {
				bool isEOA = false;
				// When GroupType is IC, the EOA flag comes from the first IC member in set order;
				// other IC members are not consulted.
				if (GroupType == GroupTypeList.IC) {
					isEOA = ((IC)Units.First(u => u is IC)).IsEOA;
				}
				return isEOA;
			}
		}

		internal UnitGroup(CC parent, int groupNo)
			: base(parent, groupNo) {
			this.m_units = new SortedSet<Unit>();
		}

		public void DelGroupAdrs(int mNetAdrs) {
			// Removes every member at this address; the group stays registered even if it becomes
			// empty.
			this.m_units.RemoveWhere((u) => u.Address == mNetAdrs);
		}
		#region メソッド
		/// <summary>
		/// このグループのデフォルトアイコン番号を返します。
		/// </summary>
		/// <returns></returns>
		public override int GetDefaultIconNo() {
			int icon;
			// Example: a BU, WH or CEH group gets 71 when the parent CC's Country is JA and 42
			// otherwise. IC, AIC, CHM and Unknown groups fall through to the default of 1.
			switch (GroupType) {
				case GroupTypeList.LC:
					icon = DEFAULT_ICON_NO_LC;
					break;
				case GroupTypeList.BU:
				case GroupTypeList.WH:
				case GroupTypeList.CEH:
					if (ParentCc.Country == CountryList.JA) {
						icon = DEFAULT_ICON_NO_BUWHCEH_JA;
					} else {
						icon = DEFAULT_ICON_NO_BUWHCEH;
					}
					break;
				case GroupTypeList.CH:
					icon = DEFAULT_ICON_NO_CH;
					break;
				case GroupTypeList.CHE:
					icon = DEFAULT_ICON_NO_CHE;
					break;
				case GroupTypeList.ICHH:
					icon = DEFAULT_ICON_NO_ICHH;
					break;
				default:
					icon = DEFAULT_ICON_NO;
					break;
			}
			return icon;
		}
		#endregion
	}

	/// <summary>
	/// DCグループ
	/// </summary>
	[Serializable]
	public class DcGroup : Group {
		/// <summary>
		/// 制御機器のデフォルトアイコン番号
		/// </summary>
		public const int DEFAULT_ICON_NO_DC = 51;

		/// <summary>
		/// DC接点グループの操作を許可する方式
		/// </summary>
		public enum DcOperationType {
			Batch,
			GroupOnly,
			Prohibited
		}

		/// <summary>
		/// DC接点グループの表示方式
		/// </summary>
		public enum DcViewType {
			MonitorOuput,
			MonitorInput
		}

		/// <summary>
		/// グループタイプ
		/// </summary>
		public override Group.GroupTypeList GroupType {
			// A DC group always reports the DC kind, whatever contacts it holds.
			get { return Group.GroupTypeList.DC; }
		}
		/// <summary>
		/// グループに登録されているインスタンスの型情報
		/// </summary>
		public override Type GroupAttribute {
			get { return typeof(DC); }
		}

		/// <summary>
		/// Contacts kept in their own sort order; GroupSetting fills the set through AddContact and
		/// AddDC.
		/// </summary>
		internal SortedSet<Contact> m_contacts { get; private set; }

		public IEnumerable<Contact> Contacts { get { return this.m_contacts; } }

		public DcOperationType OperationType { get; set; }

		public DcViewType ViewType { get; set; }
		/// <summary>
		/// EOAサーキットならtrue、そうでなければfalse（DCグループでは常にfalseを返す）
		/// </summary>
		public override bool IsEOA {
			get { return false; }
		}

		internal DcGroup(CC parent, int groupNo)
			: base(parent, groupNo) {
			// Defaults are Prohibited operation and MonitorOuput view, until AddDC overwrites
			// them.
			this.OperationType = DcOperationType.Prohibited;
			this.ViewType = DcViewType.MonitorOuput;
			this.m_contacts = new SortedSet<Contact>();
		}
		public override int GetDefaultIconNo() {
			// Always 51, whatever the contacts or the country.
			return DEFAULT_ICON_NO_DC;
		}
	}
}
