/*
 * Drives a hidden Excel instance through COM to open or create a workbook, edit its sheets and
 * save it. WriteExcelFile uses it to export a DataView as a header row of column names followed by
 * one text row per record. The constructor starts Excel, and Open or OpenOrCreate sets the current
 * workbook. Most editing methods then activate that workbook and act on Excel's active sheet, so
 * SetActiveSheet decides which sheet they change. The editing methods release the COM objects they
 * fetch in finally blocks, and Close followed by Dispose ends the session.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Excel = Microsoft.Office.Interop.Excel;

namespace ISTool.GUI
{
    /// <summary>
    /// Holds one Excel application, its Workbooks collection and one current workbook. All Excel
    /// members are late-bound through dynamic, so callers should check Initialized; without Excel,
    /// each call fails at run time, and most methods turn that failure into a false return.
    /// </summary>
    internal class ExcelFileManager : IDisposable
    {
        /// <summary>境界線の種類（Excel依存しない）</summary>
        public enum BorderLineStyle
        {
            /// <summary>
            /// None has no entry in the conversion tables. SetBorder skips drawing for it, but any
            /// conversion lookup for it throws.
            /// </summary>
            None,
            /// <summary>細線</summary>
            Line,
            /// <summary>太線</summary>
            BoldLine
        }

        /// <summary>境界線の位置インデックス（Excel依存しない）</summary>
        public enum BorderIndex
        {
            /// <summary>
            /// All has no entry in m_tbl_BorderIndex; SetBorder handles it separately by outlining
            /// the whole range.
            /// </summary>
            Top,
            Left,
            Right,
            Bottom,
            All
        }

        /// <summary>境界線の種類（Excel非依存型をExcelに変換する）</summary>
        /// <param name="value">境界線の種類（Excel非依存型）</param>
        /// <returns>境界線の種類</returns>
        private Excel.XlLineStyle toExcel_BorderLineStyle(BorderLineStyle value)
        {
            // Throws KeyNotFoundException for None, which has no entry.
            return m_tbl_BorderLineStyle[value];
        }

        /// <summary>
        /// Both drawable styles map to a continuous line; they differ only by the weight given in
        /// m_tbl_BorderWeight.
        /// </summary>
        private static Dictionary<BorderLineStyle, Excel.XlLineStyle> m_tbl_BorderLineStyle = new Dictionary<BorderLineStyle, Excel.XlLineStyle>()
        {
            { BorderLineStyle.Line, Excel.XlLineStyle.xlContinuous },
            { BorderLineStyle.BoldLine, Excel.XlLineStyle.xlContinuous }
        };

        /// <summary>境界線の太さ（Excel非依存型をExcelに変換する）</summary>
        /// <param name="value">境界線の種類（Excel非依存型）</param>
        /// <returns>境界線の太さ</returns>
        private Excel.XlBorderWeight toExcel_BorderWeight(BorderLineStyle value)
        {
            // Same lookup rule as the line style: None is not in the table and throws.
            return m_tbl_BorderWeight[value];
        }

        /// <summary>
        /// Thin for Line and medium for BoldLine, so BoldLine draws a thicker edge with the same
        /// continuous style.
        /// </summary>
        private static Dictionary<BorderLineStyle, Excel.XlBorderWeight> m_tbl_BorderWeight = new Dictionary<BorderLineStyle, Excel.XlBorderWeight>()
        {
            { BorderLineStyle.Line, Excel.XlBorderWeight.xlThin },
            { BorderLineStyle.BoldLine, Excel.XlBorderWeight.xlMedium }
        };

        /// <summary>
        /// インデックス
        /// Excel非依存型をExcelに変換する
        /// </summary>
        /// <param name="value">インデックス（Excel非依存型）</param>
        /// <returns>インデックス</returns>
        private Excel.XlBordersIndex toExcel_BorderIndex(BorderIndex value)
        {
            return m_tbl_BorderIndex[value];
        }

        /// <summary>
        /// These are the outer edges of the whole range, not the lines between its cells.
        /// </summary>
        private static Dictionary<BorderIndex, Excel.XlBordersIndex> m_tbl_BorderIndex = new Dictionary<BorderIndex, Excel.XlBordersIndex>()
        {
            { BorderIndex.Top, Excel.XlBordersIndex.xlEdgeTop },
            { BorderIndex.Left, Excel.XlBordersIndex.xlEdgeLeft},
            { BorderIndex.Right, Excel.XlBordersIndex.xlEdgeRight },
            { BorderIndex.Bottom, Excel.XlBordersIndex.xlEdgeBottom }
        };

        /// <summary>
        /// 水平方向位置合わせパラメータ
        /// </summary>
        public enum HorizontalAlignment
        {
            Left,
            Center,
            Right,
            /// <summary>
            /// None means the alignment is left unchanged; SetRowValue checks for it before
            /// converting, since it has no entry in m_tbl_HorizontalAlignment.
            /// </summary>
            None
        }

        /// <summary>
        /// Excel非依存型を Excel に変換する
        /// </summary>
        /// <param name="value">horizontal alignment type</param>
        /// <returns>horizontal alignment type</returns>
        private Excel.Constants toExcel_HorizontalAlignment(HorizontalAlignment value)
        {
            return m_tbl_HorizontalAlignment[value];
        }

        private static Dictionary<HorizontalAlignment, Excel.Constants> m_tbl_HorizontalAlignment = new Dictionary<HorizontalAlignment, Excel.Constants>()
        {
            { HorizontalAlignment.Left, Excel.Constants.xlLeft },
            { HorizontalAlignment.Center, Excel.Constants.xlCenter },
            { HorizontalAlignment.Right, Excel.Constants.xlRight },
        };
        /// <summary>
        /// Late-bound Excel Application object; it stays null when Excel could not be created,
        /// which is what Initialized reports.
        /// </summary>
        private dynamic m_App = null;

        /// <summary>
        /// Workbooks collection fetched by Open and kept so OpenOrCreate can add a blank workbook
        /// and Dispose can count the books still open.
        /// </summary>
        private dynamic m_Workbooks = null;

        private dynamic m_Workbook = null;

        /// <summary>
        /// Null until Open or OpenOrCreate succeeds. In that case the index-based sheet methods
        /// return false, and GetSheetIndex returns 0.
        /// </summary>
        private dynamic CurrentWorkbook
        {
            get { return m_Workbook; }
        }

        /// <summary>
        /// クラスにExcelを扱う準備ができているか
        /// </summary>
        public bool Initialized
        {
            get
            {
                return m_App != null;
            }
        }

        /// <summary>
        /// Starts a new Excel process through its ProgID. Any failure, such as Excel not being
        /// installed, is swallowed and leaves m_App null.
        /// </summary>
        public ExcelFileManager()
        {
            try
            {
                m_App = Microsoft.VisualBasic.Interaction.CreateObject("Excel.Application");

                // Excel をバックグラウンドで動かすためのセットアップ
                m_App.Visible = false;
                // Turning off alerts keeps the hidden instance from waiting on modal prompts, such
                // as the overwrite confirmation on SaveAs.
                m_App.DisplayAlerts = false;
            }
            catch (Exception)
            {
                m_App = null;
            }
        }

        /// <summary>
        /// Meant to run after Close. The workbook count is read before m_Workbooks is released,
        /// because the collection can't be queried once released. Releasing only drops this
        /// process's references; the Excel process ends through Quit.
        /// </summary>
        public void Dispose()
        {
            int wbcount = 0;
            if (m_Workbooks != null)
            {
                wbcount = m_Workbooks.Count;
            }
            Release(m_Workbook);
            Release(m_Workbooks);
            if (m_App != null)
            {
                // After WriteExcelFile closes its only workbook the count is 0 and Excel quits. If
                // other books are still open in that instance, Excel keeps running and only the
                // reference is released.
                if (wbcount == 0)
                {
                    // 開いているWorkbook がない場合
                    // Excelの動作オプションで、既存のレポートを開くを true に設定しているとファイルオープンの度に新しいExecelが開いてしまうため終了させる。
                    m_App.Quit();
                }
                Release(m_App);
            }
        }

        /// <summary>
        /// Decrements the runtime callable wrapper's reference count so Excel can exit once no
        /// references remain; null and non-COM values are ignored.
        /// </summary>
        private void Release(object obj)
        {
            if (obj != null && Marshal.IsComObject(obj))
            {
                Marshal.ReleaseComObject(obj);
                obj = null;
            }
        }

        /// <summary>
        /// Releases the references to any previous workbook without closing it, then opens
        /// filePath. Any failure gives false, including when Excel was never started.
        /// </summary>
        public bool Open(string filePath)
        {
            bool sts = true;
            try
            {
                Release(m_Workbook);
                Release(m_Workbooks);
                m_Workbooks = m_App.Workbooks;
                // If opening the file fails here, m_Workbooks has already been assigned, which
                // lets OpenOrCreate add a blank workbook instead.
                m_Workbook = m_Workbooks.Open(filePath);
            }
            catch (Exception)
            {
                sts = false;
            }
            return sts;
        }

        /// <summary>
        /// Falls back to a new blank workbook when the file can't be opened, for example when it
        /// does not exist yet. The path is applied to that workbook only later, by Save.
        /// </summary>
        public bool OpenOrCreate(string filePath)
        {
            bool sts = Open(filePath);
            if (!sts)
            {
                try
                {
                    // This also throws, giving false, when Open failed before m_Workbooks was
                    // assigned, for example with m_App null.
                    m_Workbook = m_Workbooks.Add();
                    sts = true;
                }
                catch (Exception)
                {
                    sts = false;
                }
            }
            return sts;
        }

        /// <summary>
        /// Probes by creating and disposing a manager; with no workbook opened, Dispose quits the
        /// Excel it started.
        /// </summary>
        public static bool IsExcelInstalled()
        {
            using (var manager = new ExcelFileManager())
            {
                return manager.Initialized;
            }
        }

        /// <summary>
        /// Throws InvalidOperationException when Excel can't be started, returns false when
        /// clearing or writing a row fails, and otherwise returns the result of Save. An existing
        /// file at filepath is reopened, and its first sheet is overwritten.
        /// </summary>
        public static bool WriteExcelFile(DataView outputView, string filepath)
        {
            ExcelFileManager efManager = new ExcelFileManager();
            if (efManager.Initialized == false)
            {
                throw new InvalidOperationException("noExcel.");
            }
            try
            {
                // Creates the target folder so that SaveAs has somewhere to write.
                Directory.CreateDirectory(Path.GetDirectoryName(filepath));
                // The results of opening and selecting sheet 1 are not checked; a failure there
                // surfaces as false from clearActiveSheet or a later step.
                efManager.OpenOrCreate(filepath);
                efManager.SetActiveSheet(1);
                // Clears contents and formats of the whole first sheet, so rows from an earlier,
                // longer export don't remain below the new data.
                if (!efManager.clearActiveSheet())
                {
                    return false;
                }
                if ((!string.IsNullOrWhiteSpace(outputView.Table.TableName)))
                {
                    efManager.SetActiveSheetName(outputView.Table.TableName);
                }
                int rowCount = 1;
                // Row 1 is the header, with one column name per cell from column 1 to the column
                // count. For example, the columns Id, Name and Qty fill A1:C1.
                if (!efManager.SetRowValue(rowCount, 1, outputView.Table.Columns.Count, false/*isWrapText*/ , false/*isBold*/, ExcelFileManager.HorizontalAlignment.Left, outputView.Table.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray()))
                {
                    return false;
                }
                rowCount++;
                // Iterates the view rather than the table, so the view's filter and sort decide
                // which rows are written and in what order; data starts at row 2.
                foreach (DataRowView row in outputView)
                {
                    // Every item is converted with ToString, so numbers and dates are written as
                    // text, and DBNull becomes an empty string.
                    if (!efManager.SetRowValue(rowCount, 1, outputView.Table.Columns.Count, false/*isWrapText*/ , false/*isBold*/, ExcelFileManager.HorizontalAlignment.Left, row.Row.ItemArray.Select(i => i.ToString()).ToArray()))
                    {
                        return false;
                    }
                    rowCount++;
                }

                return efManager.Save(filepath);
            }
            finally
            {
                // Close discards changes that were not saved, so on an early false return nothing
                // new is written to filepath.
                efManager.Close();
                efManager.Dispose();
            }
        }




        /// <summary>
        /// Activates the current workbook and then clears values and formatting from every cell of
        /// the active sheet; any COM error gives false.
        /// </summary>
        private bool clearActiveSheet()
        {
            bool sts = true;
            var sheet = default(dynamic);
            var cells = default(dynamic);
            try
            {
                CurrentWorkbook.Activate();
                sheet = m_App.ActiveSheet;
                cells = sheet.Cells;
                cells.Clear();
            }
            catch
            {
                sts = false;
            }
            finally
            {
                Release(cells);
                Release(sheet);
            }
            return sts;
        }

        /// <summary>
        /// Builds a range from column A of the given row rightward to the end of the filled block,
        /// hands it to act, and turns any exception from the lookup or from act into false.
        /// </summary>
        private bool selectRow(int row, Action<Excel.Range> act)
        {
            bool sts = true;
            string addr = $"A{row}";
            var sheet = default(dynamic);
            var selectRow = default(dynamic);
            var select = default(dynamic);
            var selectCell = default(dynamic);
            var selectRange = default(dynamic);
            try
            {

                CurrentWorkbook.Activate();
                sheet = m_App.ActiveSheet;
                selectRow = sheet.Range(addr);
                // End(xlToRight) moves like Ctrl+Right. With A3:D3 filled and E3 empty it stops at
                // D3, giving A3:D3. From an empty A cell it jumps to the next filled cell, or to
                // the sheet's last column.
                select = selectRow.End(Excel.XlDirection.xlToRight);
                selectCell = sheet.Cells(row, select.Column);
                selectRange = sheet.Range(addr, selectCell);
                act(selectRange);

                return sts;
            }
            catch (Exception)
            {
                sts = false;
                return sts;
            }
            finally
            {
                // Every intermediate COM object is released, whether act succeeded or threw.
                Release(selectRow);
                Release(select);
                Release(selectCell);
                Release(selectRange);
                Release(sheet);
            }
        }

        public bool CopyRow(int row)
        {
            // Copy without a destination puts the range on the clipboard.
            return selectRow(row, (r) => { r.Copy(); });
        }

        public bool DeleteRow(int row)
        {
            // Deletes only the cells of the selected block, with Excel choosing the shift
            // direction, rather than the entire worksheet row.
            return selectRow(row, (r) => { r.Delete(); });
        }

        public bool InsertRow(int row)
        {
            // Inserts blank cells over the same columns and pushes the existing cells down;
            // columns beyond the filled block are not shifted.
            return selectRow(row, (r) => { r.Insert(Excel.XlInsertShiftDirection.xlShiftDown); });
        }

        /// <summary>
        /// sheetIndex is 1-based, like Excel's Sheets collection. An index out of range, including
        /// 0, makes the indexer throw and gives false.
        /// </summary>
        public bool DeleteSheet(int sheetIndex)
        {
            var sts = true;
            var wb = CurrentWorkbook;
            dynamic sheets = default(dynamic);
            dynamic s = default(dynamic);

            if (wb != null)
            {
                try
                {
                    sheets = wb.Sheets;
                    s = sheets[sheetIndex];
                    s.Delete();
                    return sts;
                }
                catch
                {
                    sts = false;
                    return sts;
                }
                finally
                {
                    Release(s);
                    Release(sheets);
                }
            }
            else
            {
                sts = false;
                return sts;
            }
        }

        public bool DeleteSheet(string sheetName)
        {
            // GetSheetIndex throws for an unknown name, so that case raises an exception instead
            // of returning false.
            return DeleteSheet(GetSheetIndex(sheetName));
        }

        /// <summary>
        /// Shared helper for sheet-level actions: it fetches the Sheets collection and sheet
        /// sheetNo, passes both to act, and converts any exception into false.
        /// </summary>
        private bool selectSheet(int sheetNo, Action<dynamic,dynamic> act)
        {
            bool sts = true;
            var wb = CurrentWorkbook;
            dynamic sheets = default(dynamic);
            dynamic s = default(dynamic);

            if (wb != null)
            {
                try
                {

                    sheets = wb.Sheets;
                    s = sheets[sheetNo];
                    act(sheets, s);
                    return sts;
                }
                catch
                {
                    sts = false;
                    return sts;
                }
                finally
                {
                    Release(s);
                    Release(sheets);
                }
            }
            else
            {
                sts = false;
                return sts;
            }
        }

        /// <summary>
        /// Places a copy of the source sheet directly before the destination sheet. Passing
        /// Type.Missing for After selects the Before form of Sheet.Copy.
        /// </summary>
        public bool CopySheetBefore(int srcSheetIndex, int dstSheetIndex)
        {
            return selectSheet(srcSheetIndex, (sheets, s) =>
            {
                dynamic ds = default(dynamic);
                try
                {

                    ds = sheets[dstSheetIndex];
                    s.Copy(ds, Type.Missing);
                }
                finally
                {
                    // The destination sheet is released here, because selectSheet releases only
                    // the source sheet and the collection.
                    Release(ds);
                }
            });
        }

        public bool CopySheetBefore(string srcSheetName, string dstSheetName)
        {
            // Both names are resolved first, and an unknown name throws from GetSheetIndex.
            return CopySheetBefore(GetSheetIndex(srcSheetName), GetSheetIndex(dstSheetName));
        }

        /// <summary>
        /// Returns the 1-based position of the named sheet, or 0 when no workbook is open. A
        /// missing name throws from the Sheets indexer and is not caught here.
        /// </summary>
        public int GetSheetIndex(string sheetName)
        {
            int sheetIndex = 0;
            var wb = CurrentWorkbook;
            dynamic sheets = default(dynamic);
            dynamic s = default(dynamic);

            if (wb != null)
            {
                try
                {
                    sheets = wb.Sheets;
                    s = sheets[sheetName];
                    sheetIndex = s.Index;
                }
                finally
                {
                    Release(s);
                    Release(sheets);
                }
            }

            return sheetIndex;
        }

        public bool Save(string filePath)
        {
            bool sts = true;
            var wb = CurrentWorkbook;
            if (wb != null)
            {
                try
                {
                    // With alerts disabled, an existing file at filePath is replaced without a
                    // prompt, and xlNoChange leaves the access mode as it is.
                    wb.SaveAs(filePath, AccessMode: Excel.XlSaveAsAccessMode.xlNoChange);
                }
                catch
                {
                    sts = false;
                }
            }
            else
            {
                sts = false;
            }
            return sts;
        }

        /// <summary>
        /// Close(false) closes the current workbook without saving. Errors are ignored, so it can
        /// run from finally blocks even when opening failed.
        /// </summary>
        public void Close()
        {
            try
            {
                if (m_Workbook != null)
                {
                    //開いているブック（ファイル）を閉じる
                    m_Workbook.Close(false);
                }
            }
            catch
            {
            }

        }

        /// <summary>
        /// アクティブ化するシートのインデックスを変更する
        /// </summary>
        /// <param name="sheetIndex">アクティブ化するインデックス</param>
        /// <returns>true-正常 / false-異常</returns>
        public bool SetActiveSheet(int sheetIndex)
        {
            // Activating the workbook and then selecting the sheet makes it Excel's active sheet,
            // which every ActiveSheet-based method here writes to.
            bool sts = true;
            var wb = CurrentWorkbook;
            dynamic sheets = default(dynamic);
            dynamic s = default(dynamic);

            if (wb != null)
            {
                try
                {
                    sheets = wb.Sheets;
                    s = sheets[sheetIndex];
                    wb.Activate();
                    s.Select();
                }
                catch
                {
                    sts = false;
                }
                finally
                {
                    Release(s);
                    Release(sheets);
                }
            }
            else
            {
                sts = false;
            }
            return sts;
        }

        /// <summary>
        /// Renames whichever sheet is active. A name Excel rejects, such as one already used by
        /// another sheet, gives false.
        /// </summary>
        public bool SetActiveSheetName(string name)
        {
            bool sts = true;
            var sheet = default(dynamic);

            try
            {
                CurrentWorkbook.Activate();
                sheet = m_App.ActiveSheet;
                sheet.Name = name;
            }

            catch
            {
                sts = false;
            }

            finally
            {
                Release(sheet);
            }

            return sts;

        }

        /// <summary>
        /// セルへ値をセットする
        /// </summary>
        /// <param name="cell">セル番地</param>
        /// <param name="value">設定する値</param>
        /// <returns>true-正常 / false-異常</returns>
        public bool SetValue(string cell, string value)
        {
            // cell is an A1-style address such as "B3". Application.Range resolves it on the
            // active sheet of the workbook activated just before.
            bool sts = true;
            var sheet = default(dynamic);

            try
            {
                CurrentWorkbook.Activate();
                sheet = m_App.Range[cell, cell];
                sheet.Value2 = value;
            }
            catch
            {
                sts = false;
            }
            finally
            {
                Release(sheet);
            }

            return sts;
        }

        /// <summary>
        /// アクティブなシートのセルに境界線を設定する
        /// </summary>
        /// <param name="startRow">始点行(1始まり)</param>
        /// <param name="startColumn">始点列(1始まり)</param>
        /// <param name="endRow">終点行</param>
        /// <param name="endColumn">終点列</param>
        /// <param name="borderIndex">境界線を引く位置</param>
        /// <returns>true-正常 / false-異常</returns>
        public bool SetBorder(int startRow, int startColumn, int endRow, int endColumn, BorderIndex borderIndex, BorderLineStyle lineStyle)
        {
            // No edge is drawn for None, and the method still returns true. Rows and columns are
            // 1-based cell indexes.
            bool sts = true;
            if (lineStyle != BorderLineStyle.None)
            {
                var sheet = default(dynamic);
                var range_start = default(dynamic);
                var range_end = default(dynamic);
                var range = default(dynamic);
                var borders = default(dynamic);
                var border = default(dynamic);

                try
                {
                    CurrentWorkbook.Activate();

                    sheet = m_App.ActiveSheet;
                    range_start = sheet.Cells(startRow, startColumn);
                    range_end = sheet.Cells(endRow, endColumn);
                    range = sheet.Range(range_start, range_end);

                    Excel.XlLineStyle xlLineStyle = toExcel_BorderLineStyle(lineStyle);
                    Excel.XlBorderWeight xlBorderWeight = toExcel_BorderWeight(lineStyle);

                    // All draws only the outline of the range through BorderAround, without lines
                    // between the inner cells.
                    if (borderIndex == BorderIndex.All) // 囲み
                    {
                        range.BorderAround(xlLineStyle, xlBorderWeight);
                    }
                    else
                    {
                        Excel.XlBordersIndex indexEx = toExcel_BorderIndex(borderIndex);

                        borders = range.Borders;

                        // Sets one edge of the whole range. For example, Bottom on B2:D4 draws a
                        // line under row 4 from column B to column D.
                        border = borders[indexEx];
                        border.LineStyle = xlLineStyle;
                        border.Weight = xlBorderWeight;
                    }
                }
                catch
                {
                    sts = false;
                }
                finally
                {
                    Release(border);
                    Release(borders);
                    Release(range);
                    Release(range_end);
                    Release(range_start);
                    Release(sheet);
                }
            }
            return sts;
        }

        /// <summary>
        /// アクティブなシートのセルに格子を表示する
        /// </summary>
        /// <param name="startRow">始点行(1始まり)</param>
        /// <param name="startColumn">始点列(1始まり)</param>
        /// <param name="endRow">終点行</param>
        /// <param name="endColumn">終点列</param>
        /// <param name="lineStyle">線の種類</param>
        /// <returns>true-正常 / false-異常</returns>
        public bool SetGrid(int startRow, int endRow, int startColumn, int endColumn, BorderLineStyle lineStyle)
        {
            // Parameters run startRow, endRow, startColumn, endColumn, unlike SetBorder. Setting
            // the Borders collection styles the outer edges and the lines between cells together,
            // giving a grid. None has no table entry, so its lookup throws and false is returned.
            bool sts = true;
            var sheet = default(dynamic);
            var range_start = default(dynamic);
            var range_end = default(dynamic);
            var area = default(dynamic);
            var borders = default(dynamic);

            try
            {


                CurrentWorkbook.Activate();

                sheet = m_App.ActiveSheet;
                range_start = sheet.Cells(startRow, startColumn);
                range_end = sheet.Cells(endRow, endColumn);
                area = sheet.Range(range_start, range_end);

                borders = area.Borders;
                borders.LineStyle = toExcel_BorderLineStyle(lineStyle);
                borders.Weight = toExcel_BorderWeight(lineStyle);

            }
            catch
            {
                sts = false;
            }
            finally
            {
                Release(borders);
                Release(area);
                Release(range_end);
                Release(range_start);
                Release(sheet);
            }

            return sts;

        }

        /// <summary>
        /// アクティブなシートのセルに設定を行う
        /// 書式は文字列型で設定する。
        /// </summary>
        /// <param name="row">行(1始まり)</param>
        /// <param name="startColumn">始点列(1始まり)</param>
        /// <param name="endColumn">終点列</param>
        /// <param name="isWrapText">行内に納まらない場合改行表示を行います。</param>
        /// <param name="isBold">太字表示を行います</param>
        /// <param name="hAlignment">水平方向の位置合わせ（None の場合は設定しない）</param>
        /// <param name="values">行に書き込むデータ</param>
        /// <returns>true-正常 / false-異常</returns>
        public bool SetRowValue(int row, int startColumn, int endColumn, bool isWrapText, bool isBold, ExcelFileManager.HorizontalAlignment hAlignment, object[] values)
        {
            // values fill the row from startColumn onward. Row 2, columns 1 to 3 with
            // {"a","b","c"} writes A2, B2 and C2.
            var sts = true;

            var sheet = default(dynamic);
            var rangeStart = default(dynamic);
            var rangeEnd = default(dynamic);
            var range = default(dynamic);
            var font = default(dynamic);

            try
            {

                CurrentWorkbook.Activate();

                sheet = m_App.ActiveSheet;
                rangeStart = sheet.Cells(row, startColumn);
                rangeEnd = sheet.Cells(row, endColumn);
                range = sheet.Range(rangeStart, rangeEnd);

                // Wrap, bold and alignment apply to every cell from startColumn to endColumn of
                // this row.
                range.WrapText = isWrapText;  //行内に収まらない場合改行表示
                font = range.Font;
                font.Bold = isBold;
                if (hAlignment != ExcelFileManager.HorizontalAlignment.None)
                {
                    range.HorizontalAlignment = toExcel_HorizontalAlignment(hAlignment);
                }
                // Text format is set before the values are assigned, so entries such as "007" or
                // "1-2" stay as typed instead of becoming numbers or dates.
                range.NumberFormat = "@"; //文字列型
                // A one-dimensional array maps across the columns of a single-row range, one
                // element per cell.
                range.Value2 = values;
            }
            catch
            {
                sts = false;
            }
            finally
            {
                // The font and cell references are released here whether the write succeeded or
                // not.
                Release(font);
                Release(rangeStart);
                Release(rangeEnd);
                Release(range);
                Release(sheet);
            }

            return sts;
        }
    }

}
