/*
 * Keeps one country's CCs in a single sorted set and keeps parent and sub CC links consistent as
 * CCs are added, removed, replicated or checked. Each add looks the CC up first, so a number
 * already present returns the existing entry, and each new CC is handed the shared set through
 * AllCCs. Removal calls OnRemoving on each CC before dropping it, removes a parent's subs along
 * with it, and then runs consistency checks across the whole set. The other methods loop over
 * every CC to copy communication info, link each CC to its previous counterpart through CcBefore,
 * and set or clear difference flags. UpdateBeforeCcData must run before UpdateDifferentXmlFlag, or
 * the comparison gets no previous CC.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using System.Xml.Serialization;

namespace CcModel
{
    /// <summary>
    /// CCの情報を管理する
    /// </summary>
    public class CcData
    {
        /// <summary>
        /// Every CC in this set gets a reference to this same instance through AllCCs, so all CCs
        /// share one view of the whole set.
        /// </summary>
        private SortedSet<CC> m_ccs;

        public CcData(CountryList country)
        {
            m_ccs = new SortedSet<CC>();
            this.Country = country;
        }

        public static readonly double ISTOOL_VERSION = 1.9;

        /// <summary>
        /// 国区分
        /// </summary>
        public CountryList Country { get; private set; }

        /// <summary>
        /// CC数を返却する
        /// </summary>
        public int CCCount { get { return m_ccs.Count; } }

        /// <summary>
        /// CCを返却する
        /// </summary>
        public IEnumerable<CC> CCs { get { return m_ccs.AsEnumerable<CC>(); } }

        /// <summary>
        /// CC番号からCCを検索して返却する
        /// </summary>
        /// <param name="no">CC番号</param>
        /// <returns>見つかったCCが返却される</returns>
        public CC FindCC(int no)
        {
            // A parent lookup uses AESUBNO_NOUSE as the sub number. FindCC(5) therefore matches
            // only the ID (5, AESUBNO_NOUSE) and never a sub CC under number 5.
            return FindCC(no, CcID.AESUBNO_NOUSE);
        }

        /// <summary>
        /// CC番号からCCを検索して返却する
        /// </summary>
        /// <param name="no">CC番号</param>
        /// <returns>見つかったCCが返却される</returns>
        public CC FindCC(int no, int subno)
        {
            CcID id = new CcID(no, subno);
            return FindCC(id);
        }

        /// <summary>
        /// CC番号からCCを検索して返却する
        /// </summary>
        /// <param name="no">CC番号</param>
        /// <returns>見つかったCCが返却される</returns>
        public CC FindCC(CcID no)
        {
            // A linear scan that compares IDs with CcID.Equals; it returns null when no CC
            // matches.
            var cc = from c in m_ccs
                     where c.ID.Equals(no)
                     select c;

            return cc.FirstOrDefault();
        }

        /// <summary>
        /// CCを追加する
        /// </summary>
        /// <param name="kind"></param>
        /// <param name="no"></param>
        public CC AddParentCC(CcKind kind, int no)
        {
            // If a CC with this number already exists, it is returned unchanged, even when its
            // kind differs from the kind passed in.
            CC cc = FindCC(no);
            if (cc == null)
            {
                cc = new ParentCC(no, kind, Country);
                // The new CC is given the shared set before it joins it.
                cc.AllCCs = m_ccs;

                m_ccs.Add(cc);
            }

            return cc;
        }

        /// <summary>
        /// サブCCを追加する
        /// </summary>
        /// <param name="no">親CCのCCNo</param>
        /// <param name="subno">追加するサブCCのCCSubNo</param>
        /// <returns></returns>
        public CC AddSubCC(int no, int subno)
        {
            CC cc = FindCC(no, subno);
            if (cc == null)
            {
                // A sub is created only when its parent exists and is a ParentCC. Otherwise null
                // is returned and the set is left unchanged.
                var parent = FindCC(no) as ParentCC;
                if (parent != null)
                {
                    // The parent creates and records the sub, and the sub is then also added to
                    // the shared set.
                    cc = parent.AddSubCc(subno);
                    cc.AllCCs = m_ccs;

                    m_ccs.Add(cc);
                }
            }

            return cc;
        }

        /// <summary>
        /// CC番号のCCを削除する
        /// </summary>
        /// <param name="no">CC番号</param>
        public void RemoveCC(CcID no)
        {
            RemoveCC(no.CcNo, no.CcSubNo);
        }

        /// <summary>
        /// CC番号のCCを削除する
        /// </summary>
        /// <param name="no">CC番号</param>
        public void RemoveCC(int no)
        {
            RemoveCC(no, CcID.AESUBNO_NOUSE);
        }

        /// <summary>
        /// CC番号のCCを削除する
        /// </summary>
        /// <param name="no">CC番号</param>
        public void RemoveCC(int no, int subno)
        {
            // A number with no matching CC is ignored without error.
            CC cc = FindCC(no, subno);

            if (cc != null)
            {
                // OnRemoving runs while the CC is still in the set.
                cc.OnRemoving();
                m_ccs.Remove(cc);

                // AE200親の場合
                if (cc is ParentCC)
                {
                    // サブCCも削除する
                    foreach (var subCc in ((ParentCC)cc).SubCcs)
                    {
                        // Subs are removed only from the shared set. The loop does not change the
                        // parent's SubCcs, so the enumeration stays valid.
                        subCc.OnRemoving();
                        m_ccs.Remove(subCc);
                    }
                }
                // AE200サブの場合
                else if (cc is SubCC)
                {
                    // AE200親からサブCC番号を削除する
                    ((SubCC)cc).ParentCc.RemoveSubCc(cc.CcSubNo);

                    ((SubCC)cc).ParentCc.EnsureConsistencyOfSetting();
                    ((SubCC)cc).ParentCc.EnsureConsistencyOfLCDFloor();
                }
                

                // These set-wide checks run after every successful removal, on the CCs that
                // remain.
                CC.EnsureConsistencyOfWebFloor(m_ccs);
                CC.EnsureConsistencyOfManagementCcs(m_ccs);
            }
        }

        /// <summary>
        /// 全てのCCを削除する
        /// </summary>
        public void ClearCC()
        {
            // Unlike RemoveCC, clearing runs no consistency checks.
            foreach(var cc in m_ccs)
            {
                cc.OnRemoving();
            }

            m_ccs.Clear();
        }

        /// <summary>
        /// 引数で指定したCC番号のCCと子CC以外（自身のCC以外）のCCを削除する
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        public bool ReplicateCCs(CcData orgData, int ccNo)
        {
            // Returns false when ccNo is not a ParentCC in orgData or when an exception is thrown.
            // An exception after the clear can leave this set emptied.
            bool result = true;

            try
            {
                CC cc = orgData.FindCC(ccNo) as ParentCC;

                if (cc != null)
                {
                    // The set is cleared only after the source parent has been found.
                    m_ccs.Clear();

                    CC ccCopy = cc.CreateCopy();

                    m_ccs.Add(ccCopy);

                    // Only the copy's IsChild system CCs are added, so this data ends up holding
                    // that single parent and its children.
                    foreach (var c in ccCopy.SystemCCs.Where(c => c.IsChild))
                    {
                        m_ccs.Add(c);
                    }
                }
                else
                {
                    result = false;
                }
            }
            catch
            {
                result = false;
            }

            return result;
        }


        /// <summary>
        /// CC設定の整合性チェックを行い、異常な部分を削除する。
        /// </summary>
        public void EnsureConsistencyOfSetting()
        {
            // AE親に接続可能なAE子の数


            foreach (ParentCC acc in CCs.Where(cc => cc is ParentCC).ToArray())
            {
                // Highest allowed sub number: 3 for an AE200 using Mnet, 4 for an AE200 without
                // Mnet, and 0 otherwise. For example, an AE200 without Mnet that has subs 1 to 5
                // loses sub 5.
                int subCcMax;
                if (acc.IsAE200)
                {
                    if (acc.UseMnet)
                    {
                        subCcMax = 3;
                    }
                    else
                    {
                        subCcMax = 4;
                    }
                }
                else
                {
                    //AE-50は常にNo0
                    subCcMax = 0;
                }

                // ToArray takes a snapshot, because RemoveCC calls RemoveSubCc on the parent
                // during the loop.
                foreach (var subAC in acc.SubCcs.Where(x => x.CcSubNo > subCcMax).ToArray())
                {
                    this.RemoveCC(subAC.ID);
                }
            }

            // Mnet未使用の親ACで子ACが設定されていない場合に、親ACを削除する

            foreach (ParentCC acc in CCs.Where(cc => cc is ParentCC).ToArray())
            {
                // This runs after the trimming above. A parent without Mnet whose subs were all
                // trimmed, or that never had any, is removed here.
                if (!acc.UseMnet && acc.SubCcs.Count() == 0)
                {
                    this.RemoveCC(acc.ID);
                }
            }
            
            // CNo1、CSubNo0が存在しない時に1で追加する
            if (this.FindCC(1, 0) == null)
            {
                // Ensures a CC with ID (1, 0) exists at the end, re-adding one as AE200_UseMnet if
                // the steps above removed it.
                this.AddParentCC(CcKind.AE200_UseMnet, 1);
            }

            
        }

        /// <summary>
        /// srcCcDataのCC情報と共通するCCに情報をコピーする
        /// </summary>
        /// <param name="srcCcData">コピー元のCC</param>
        public void CopyCommInfo(CcData srcCcData)
        {
            foreach (var cc in this.CCs)
            {
                // CCs are matched by full ID. CCs missing from the source keep their current info.
                CC orgCc = srcCcData.FindCC(cc.ID);
                if (orgCc != null)
                {
                    cc.CopyCommInfo(orgCc);

                    // ISToolVxx.x.xml はMnetを取得して判定する為、ここでコピーが必要
                    cc.ISToolVersion_xml = orgCc.ISToolVersion_xml;
                }
            }
        }

        /// <summary>
        /// 前回分のCCExtendedを更新する
        /// </summary>
        /// <param name="before">前回分のCC情報</param>
        public void UpdateBeforeCcData(CcData before)
        {
            foreach (var cc in this.CCs)
            {
                // Set to null when the previous data has no CC with this ID.
                cc.CcBefore = before.FindCC(cc.ID);
            }
        }

        /// <summary>
        /// CCExtendedをクリアする
        /// </summary>
        public void ClearBeforeCcData()
        {
            foreach (var cc in this.CCs)
            {
                cc.CcBefore = null;
            }
        }

        /// <summary>
        /// Xmlの差分チェックを行い、変更有無をCCExtendedに設定する
        /// </summary>
        public void UpdateDifferentXmlFlag()
        {
            foreach (var cc in this.CCs)
            {
                // Compares against the CcBefore set by UpdateBeforeCcData. A null CcBefore is
                // passed through as is.
                cc.UpdateDifferentXmlFlag(cc.CcBefore);
            }
        }

        /// <summary>
        /// Xmlの差分フラグをクリアする
        /// </summary>
        public void ClearDifferentXmlFlag()
        {
            foreach (var cc in this.CCs)
            {
                // Passing null in place of a previous CC is how the flags are cleared.
                cc.UpdateDifferentXmlFlag(null);
            }
        }

        /// <summary>
        /// changeoverフラグ以外の差分フラグをクリアする
        /// </summary>
        public void ClearDifferentXmlFlagExceptChangeOver()
        {
            foreach (CC cc in this.CCs)
            {
                cc.ClearDifferentXmlFlagExceptChangeOver();
            }
        }

        /// <summary>
        /// フロア画像ファイルの比較を行い、変更有無をCCExtendedに設定する
        /// </summary>
        public void UpdateFloorImageDifference()
        {
            foreach (var cc in this.CCs)
            {
                cc.UpdateFloorImageDifference();
            }
        }

        /// <summary>
        /// フロア画像ファイルの比較フラグをクリアする
        /// </summary>
        public void ClearFloorImageDifference()
        {
            foreach (var cc in this.CCs)
            {
                cc.ClearFloorImageDifference();
            }
        }

        /// <summary>
        /// 差分のあるCCを返却する
        /// </summary>
        /// <returns></returns>
        public IEnumerable<CC> GetChangedCC()
        {
            // ToArray fixes the result, so later changes to the set do not alter what was
            // returned.
            return this.CCs.Where(cc => cc.HasDifference()).ToArray();
        }

        /// <summary>
        /// Receiveフォルダからガイドxmlをロードした情報をクリアする
        /// </summary>
        public void ClearRecvXml()
        {
            foreach (var cc in this.CCs)
            {
                // Each CC gets its own new empty instance instead of a shared one.
                cc.RecvXml = new CC.recvXml();
            }
        }

    }

}
