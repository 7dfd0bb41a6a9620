/*
 * Builds display strings for the GUI from numbers and resource text: names for main and sub CCs,
 * default group, block and energy-block names, address lists, measurement addresses and number
 * lists for validation messages. Lists are joined with a delimiter and cut at a maximum count,
 * with the Disp_Ellipsis resource marking that items were left out. Country-dependent text is
 * chosen from AppSettings.CountrySetting. All methods are static and keep no state.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.Resources.StringResource;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace ISTool.GUI.Utility
{
    /// <summary>
    /// 空調名称、番地名称を作成するクラス
    /// </summary>
    public static class StringCreator
    {
        /// <summary>メインCC</summary>
        private const int CC_MAIN = 0;

        /// <summary>
        /// 親機表示名を作成
        /// </summary>
        /// <returns></returns>
        public static string CreateMainCCDisplay()
        {
            return Resources_Etc.CC_MainCcDisplay_Minimun;
        }

        /// <summary>
        /// 子機表示名を作成
        /// </summary>
        /// <returns></returns>
        public static string CreateSubCCDisplay(int subno)
        {
            // The number is appended directly after the resource text with no separator; for
            // example, sub number 2 gives CC_SubCcDisplay followed by "2".
            return Resources_Etc.CC_SubCcDisplay + subno.ToString();
        }

        /// <summary>
        /// CC表示名称を作成
        /// </summary>
        /// <param name="subno">サブ番号</param>
        public static string CreateCCDisplay(int subno)
        {
            // Sub number 0 denotes the main CC and gets the main display name. Any other value,
            // including a negative one, gets the sub-CC form.
            if (subno == CC_MAIN)
            {
                return CreateMainCCDisplay();
            }
            return CreateSubCCDisplay(subno);
        }

        /// <summary>
        /// 番地名称を作成
        /// </summary>
        /// <param name="adrsList">番地リスト</param>
        /// <param name="maxCnt">最大表示数</param>
        /// <param name="abbFlg">省略フラグ(maxCntを超える場合に最後に省略記号を付けるかどうか)</param>
        /// <returns>番地名称</returns>
        public static string CreateAdrsString(List<int> adrsList, int maxCnt, bool abbFlg = true)
        {
            // An empty list yields an empty string regardless of maxCnt or abbFlg.
            if (adrsList.Count == 0)
            {
                return "";
            }

            string ret = "";
            int i = 0;
            foreach (int adrs in adrsList)
            {
                // Writing stops once maxCnt numbers are out, and the ellipsis is added only if
                // another address remains. So [1, 2, 3] with maxCnt 2 gives "1 2" plus the
                // ellipsis with no space before it, while [1, 2] with maxCnt 2 gives just "1 2".
                // With maxCnt 0 the result is the bare ellipsis or an empty string.
                if (i >= maxCnt)
                {
                    if (abbFlg)
                    {
                        ret += Resources_Etc.Disp_Ellipsis;
                    }
                    break;
                }

                // The separator check looks at the built string, so no space is placed before the
                // first address.
                if (!ret.Equals(""))
                {
                    ret += " ";
                }
                ret += adrs.ToString();
                i++;
            }
            return ret;
        }

        /// <summary>
        /// DC番地名称を作成
        /// 番地なしの場合はKeyが0、Valueはnullのリストが設定される
        /// </summary>
        /// <param name="adrsConList">番地リスト</param>
        /// <param name="maxCnt">最大表示数</param>
        /// <param name="abbFlg">省略フラグ(maxCntを超える場合に最後に省略記号を付けるかどうか)</param>
        /// <returns>DC番地名称</returns>
        public static string CreateDCAdrsString(SortedDictionary<int, List<int>> adrsConList, int maxCnt, bool abbFlg)
        {
            if (adrsConList.Count == 0)
            {
                return "";
            }

            string ret = "";
            // The counter starts at 1 and is compared with >, so it allows exactly maxCnt entries.
            // It counts across all keys rather than per key.
            int i = 1;
            foreach (KeyValuePair<int, List<int>> pair in adrsConList)
            {
                // A null list stands for a key without addresses and prints only the key. A
                // non-null but empty list prints nothing and uses none of the count.
                if (pair.Value == null)
                {
                    if (i > maxCnt)
                    {
                        if (abbFlg)
                        {
                            ret += Resources_Etc.Disp_Ellipsis;
                        }
                        break;
                    }

                    if (ret != "")
                    {
                        ret += " ";
                    }
                    ret += pair.Key.ToString();
                    i++;
                }
                else
                {
                    foreach (int adrs in pair.Value)
                    {
                        // Exceeding the limit in the inner loop returns at once, because a break
                        // here would leave only the inner loop and let the outer one go on. For
                        // example, {0: null, 3: [1, 2]} with maxCnt 2 gives "0 3-1" followed by
                        // the ellipsis.
                        if (i > maxCnt)
                        {
                            if (abbFlg)
                            {
                                ret += Resources_Etc.Disp_Ellipsis;
                            }
                            return ret;
                        }

                        if (ret != "")
                        {
                            ret += " ";
                        }
                        // Each address is printed as key-address, so key 3 and address 1 give
                        // "3-1".
                        ret = ret + pair.Key.ToString() + "-" + adrs.ToString();
                        i++;
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// 親機デフォルトグループ名称を作成
        /// </summary>
        /// <param name="grpNo">グループ番号</param>
        /// <returns></returns>
        public static string CreateDefaultGroupName(int grpNo)
        {
            // PadLeft only widens to two digits, so 5 gives "05" while 123 stays "123".
            return Resources_Etc.Group_Default_Name + grpNo.ToString().PadLeft(2, '0');
        }

        /// <summary>
        /// デフォルトグループ名称を作成
        /// </summary>
        /// <param name="ccNo">CC番号</param>
        /// <param name="grpNo">グループ番号</param>
        /// <param name="isDispCcNo">CC番号の表示フラグ</param>
        /// <param name="isDispSubCcNo">子機番号の表示フラグ</param>
        /// <returns></returns>
        public static string CreateDefaultGroupName(CcID_form ccNo, int grpNo, bool isDispCcNo, bool isDispSubCcNo)
        {
            var ret = Resources_Etc.Group_Default_Name;
            if (isDispCcNo)
            {
                ret += ccNo.CcNo.ToString() + "-";
            }
            // The sub-CC part is left out for sub number 0 even when isDispSubCcNo is set. With CC
            // 3, sub 1, group 5 and both flags on, the text after the resource name is "3-1-05".
            if (isDispSubCcNo && ccNo.CcSubNo != 0)
            {
                ret += ccNo.CcSubNo.ToString() + "-";
            }
            ret += grpNo.ToString().PadLeft(2, '0');
            return ret;
        }

        /// <summary>
        /// デフォルトブロック名称を作成
        /// </summary>
        /// <param name="blockNo">ブロック番号</param>
        /// <returns></returns>
        public static string CreateDefaultBlockName(int blockNo)
        {
            return Resources_Etc.Block_Default_Name + blockNo.ToString().PadLeft(2, '0');
        }

        /// <summary>
        /// 子機番号付きのデフォルトブロック名称を作成
        /// </summary>
        /// <param name="subCcNo">子機番号</param>
        /// <param name="blockNo">ブロック番号</param>
        /// <returns></returns>
        public static string CreateDefaultBlockWithSubCcName(int subCcNo, int blockNo)
        {
            // Unlike CreateDefaultGroupName, this always includes the sub number, even 0, so sub 0
            // and block 4 give "0-04" after the resource text.
            return Resources_Etc.Block_Default_Name + subCcNo.ToString() + "-" + blockNo.ToString().PadLeft(2, '0');
        }

        /// <summary>
        /// デフォルトエネルギーブロック名称を作成
        /// ※エネルギー量のブロックではない
        /// </summary>
        /// <param name="eneNo">エネルギー番号</param>
        /// <returns></returns>
        public static string CreateDefaultEnergyBlockName(int eneNo)
        {
            // Energy-block numbers are padded to three digits, so 7 gives "007".
            return Resources_Etc.EnergyBlock_Default_Name + eneNo.ToString().PadLeft(3, '0');
        }

        /// <summary>
        /// 測定アドレスを作成
        /// </summary>
        public static string CreateMeasurementAddress(int ccNo, int ccSubNo, int address)
        {
            // A zero sub number and a zero address are left out, and the address is padded to
            // three digits. So (2, 0, 5) gives "2-005", (2, 1, 0) gives "2-1" and (2, 1, 15) gives
            // "2-1-015".
            if (ccSubNo == 0)
            {
                if (address == 0)
                {
                    return ccNo.ToString();
                }
                else
                {
                    return string.Format("{0}-{1:D3}", ccNo, address);
                }
            }
            else
            {
                if (address == 0)
                {
                    return string.Format("{0}-{1}", ccNo, ccSubNo);
                }
                else
                {
                    return string.Format("{0}-{1}-{2:D3}", ccNo, ccSubNo, address);
                }
            }
        }

        /// <summary>
        /// 測定アドレスを作成
        /// </summary>
        public static string CreateMeasurementAddressWithChannel(int ccNo, int ccSubNo, int address, int channel)
        {
            // The channel follows another hyphen, so (2, 0, 5, 3) gives "2-005-3".
            return string.Format("{0}-{1}", CreateMeasurementAddress(ccNo, ccSubNo, address), channel);
        }

        #region 番号指定エラーメッセージ用名称作成

        /// <summary>
        /// 番号指定エラーメッセージ用の番号列を作成
        /// </summary>
        /// <typeparam name="T">番号の型</typeparam>
        /// <param name="items">番号リスト</param>
        /// <returns>番号列</returns>
        public static string CreateErrNoList<T>(IEnumerable<T> items) where T : System.IComparable<T>
        {
            // Error lists are always sorted ascending and separated by a comma and a space, so {5,
            // 1, 3} gives "1, 3, 5".
            return CreateNoList(items, ", ", true);
        }

        /// <summary>
        /// 番号指定エラーメッセージ用の番号列を作成
        /// </summary>
        /// <typeparam name="T">番号の型</typeparam>
        /// <param name="items">番号リスト</param>
        /// <param name="displayCount">最大表示数</param>
        /// <returns>番号列</returns>
        public static string CreateErrNoList<T>(IEnumerable<T> items, int displayCount) where T : System.IComparable<T>
        {
            return CreateNoList(items, ", ", displayCount, true);
        }

        /// <summary>
        /// 番号指定エラーメッセージ用の番号列を作成
        /// キーが子機番号、要素が番地のリストになっているディクショナリでバリデートエラーメッセージを作れるようにした専用メソッド
        /// </summary>
        /// <param name="errNoList">キーが子機番号、要素が番地のリストになっているディクショナリ</param>
        /// <returns>番号列</returns>
        public static string CreateErrNoList(SortedDictionary<int, SortedSet<int>> errNoList)
        {
            // Writes one line per sub number in key order, each indented by three spaces and
            // listing that entry's addresses through CreateErrNoList. Lines are joined with "\n",
            // with none after the last. Key 1 with {4, 2} gives the indent, the sub-CC label, then
            // "1:2, 4".
            string ret = "";
            foreach (KeyValuePair<int, SortedSet<int>> pair in errNoList)
            {
                if (!ret.Equals(""))
                {
                    ret += "\n";
                }
                ret += "   " + Resources_Etc.CC_SubCcDisplay + pair.Key.ToString() + ":";
                ret += CreateErrNoList(pair.Value);
            }
            return ret;
        }

        /// <summary>
        /// 番号列を作成
        /// </summary>
        /// <typeparam name="T">番号の型</typeparam>
        /// <param name="items">番号リスト</param>
        /// <param name="delimiter">区切り文字</param>
        /// <param name="isSort">表示のソートフラグ</param>
        /// <returns>番号列</returns>
        public static string CreateNoList<T>(IEnumerable<T> items, string delimiter, bool isSort = false) where T : System.IComparable<T>
        {
            if (isSort)
            {
                // OrderBy is lazy, so the sort runs only when string.Join enumerates the items,
                // each of which is turned into text with its ToString.
                items = items.OrderBy(i => i);
            }
            return string.Join(delimiter, items);
        }

        /// <summary>
        /// 番号列を作成
        /// </summary>
        /// <typeparam name="T">番号の型</typeparam>
        /// <param name="items">番号リスト</param>
        /// <param name="delimiter">区切り文字</param>
        /// <param name="displayCount">最大表示数</param>
        /// <param name="isSort">表示のソートフラグ</param>
        /// <returns>番号列</returns>
        public static string CreateNoList<T>(IEnumerable<T> items, string delimiter, int displayCount, bool isSort = false) where T : System.IComparable<T>
        {
            if (isSort)
            {
                // The sorted sequence is materialized with ToList so that the Count and GetRange
                // calls below do not sort it again.
                items = items.OrderBy(i => i).ToList();
            }

            // Only a count above displayCount is cut, keeping the first displayCount items. For
            // example, [5, 1, 3, 2] sorted with displayCount 2 becomes "1, 2" before the ellipsis
            // is added.
            var isOverDisplayCount = items.Count() > displayCount;
            if (isOverDisplayCount)
            {
                items = items.ToList().GetRange(0, displayCount);
            }

            var ret = CreateNoList(items, delimiter, false);

            if (isOverDisplayCount)
            {
                // With an inline delimiter the ellipsis follows the last number directly. With a
                // line-break delimiter the delimiter is added first, so the ellipsis sits on its
                // own line.
                if (delimiter != "\n" && delimiter != "\r\n")
                {
                    ret += Resources_Etc.Disp_Ellipsis;
                }
                else
                {
                    ret += delimiter + Resources_Etc.Disp_Ellipsis;
                }
            }

            return ret;
        }
        #endregion #番号指定エラーメッセージ用名称作成

        /// <summary>
        /// Builds a message that ends in a line break: the description on one line, then the CC
        /// number label followed by the sorted, comma-separated CCs. The order and text come from
        /// CcID_form's comparison and ToString.
        /// </summary>
        public static string CreateCcErrorMessage(string errorDescription, IEnumerable<CcID_form> errorCcs)
        {
            var sb = new StringBuilder();
            sb.AppendLine(errorDescription);
            sb.Append(Resources_Msg.Label_CCNo);
            sb.AppendLine(CreateErrNoList(errorCcs.ToList()));

            return sb.ToString();
        }

        public static string GetModelStringByCountry()
        {
            // JA and NA get their own model lists. OTHER and any other country value fall through
            // to the other-models message.
            switch (AppSettings.CountrySetting)
            {
                case AppSettings.Country.JA:
                    return Resources_Msg.Msg_ModelCountryError_JpModels;
                case AppSettings.Country.NA:
                    return Resources_Msg.Msg_ModelCountryError_NaModels;
                case AppSettings.Country.OTHER:
                default:
                    return Resources_Msg.Msg_ModelCountryError_OtherModels;
            }
        }
    }
}
