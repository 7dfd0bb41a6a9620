using System;
using System.Collections;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Specifies direction.
    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlDirection")]
    public enum XlDirection
    {
        /// <summary>
        /// TypeIdentifier makes this enum equivalent to Excel's own XlDirection, so keep this name.
        /// Excel receives only the integer, so changing a number selects a different direction.
        /// </summary>
        xlDown = -4121,
        xlToLeft = -4159,
        /// <summary>
        /// xlToRight shares -4161 with xlShiftToRight, and xlDown shares -4121 with xlShiftDown.
        /// Casting between the two enums therefore maps each member to its namesake.
        /// </summary>
        xlToRight = -4161,
        xlUp = -4162
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Specifies the direction in which to shift cells when inserting a cell, row,
    //     or column.
    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlInsertShiftDirection")]
    public enum XlInsertShiftDirection
    {
        /// <summary>
        /// When passed as the object Shift argument of Insert or Delete, the boxed enum reaches
        /// Excel as its integer value.
        /// </summary>
        xlShiftDown = -4121,
        xlShiftToRight = -4161
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Specifies the weight of a border.
    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlBorderWeight")]
    public enum XlBorderWeight
    {
        /// <summary>
        /// The numbers do not follow thickness: Hairline is 1, Thin is 2, Thick is 4 and Medium is
        /// -4138. Never compare or sort weights by their numeric value.
        /// </summary>
        xlHairline = 1,
        xlMedium = -4138,
        xlThick = 4,
        xlThin = 2
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Encapsulates an Excel Range object.
    [ComImport]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [DefaultMember("_Default")]
    [Guid("00020846-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    public interface Range : IEnumerable
    {
        // Summary:
        //     Copies a range of cells to another range.
        //
        // Parameters:
        //   Destination:
        //     Required. A Range object that specifies the range of cells in which to put
        //     the copied data.
        //
        // Returns:
        //     An Object containing information on data copied to the destination range.
        [DispId(551)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Copy([Optional][MarshalAs(UnmanagedType.Struct)][In] object Destination);

        // Summary:
        //     Deletes a cell, a column, a row, or a range of cells. Excel adjusts cells
        //     around the deleted range to compensate. This method can fail if the range that
        //     Excel is shifting to fill the deleted section intersects or overlaps a range.
        //
        // Parameters:
        //   Shift:
        //     Optional. Specifies how to shift cells to replace deleted cells.
        //
        // Returns:
        //     An Object containing information on the deleted range.
        [DispId(117)]
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Delete([Optional][MarshalAs(UnmanagedType.Struct)][In] object Shift);

        // Summary:
        //     Inserts a cell or a range of cells into the worksheet or macro sheet, and shifts
        //     other cells away to make space.
        //
        // Parameters:
        //   Shift:
        //     Optional. Specifies how to shift cells to make room for the new cells. Can be
        //     one of the following XlInsertShiftDirection constants: xlShiftDown or xlShiftToRight.
        //     If this argument is omitted, Excel decides based on the shape of the range.
        //
        //   CopyOrigin:
        //     Optional. Specifies which cell formatting to use when inserting copied cells.
        //     Can be one of the following XlInsertFormatOrigin constants: xlFormatFromLeftOrAbove
        //     or xlFormatFromRightOrBelow.
        //
        // Returns:
        //     An Object containing information on the inserted range.
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(252)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object Insert([Optional][MarshalAs(UnmanagedType.Struct)][In] object Shift, [Optional][MarshalAs(UnmanagedType.Struct)][In] object CopyOrigin);
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Controls Microsoft Excel from another program.
    [ComImport]
    [Guid("000208D5-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    public interface _Application
    {
        // Summary:
        //     Returns an object that represents the active sheet (the sheet on top). If no
        //     sheet is active, this property returns Nothing. Read-only.
        [DispId(307)]
        object ActiveSheet
        {
            // The sheet is marshaled as IDispatch into object, so the caller gets an untyped COM
            // object to cast or call late-bound.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(307)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        //
        // Summary:
        //     Returns a Range object that represents a cell or a range of cells.
        //
        // Parameters:
        //   Cell1:
        //     Required. The name of the range in the language of the macro. Can be an A1-style
        //     reference (including external references), an R1C1-style reference, a defined
        //     name, or a Range object. The reference is assumed to be an A1-style reference
        //     unless you specify R1C1.
        //
        //   Cell2:
        //     Optional. If the Cell1 argument is specified, this optional argument may be
        //     used to specify the other corner of a rectangular range.
        //
        // Returns:
        //     A Range object.
        [IndexerName("Range")]
        [DispId(197)]
        Range this[[MarshalAs(UnmanagedType.Struct)][In] object Cell1, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Cell2] { [DispId(197)][MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)] get; }
        //
        // Summary:
        //     Returns a Workbooks collection that represents all the open workbooks in Microsoft
        //     Excel.
        [DispId(572)]
        Workbooks Workbooks { [MethodImpl(MethodImplOptions.InternalCall)][DispId(572)][return: MarshalAs(UnmanagedType.Interface)] get; }
        //
        // Summary:
        //     Returns or sets a value indicating whether Microsoft Excel displays alerts from
        //     the application while a macro is running. Read/write Boolean.
        [DispId(343)]
        bool DisplayAlerts { [DispId(343)][MethodImpl(MethodImplOptions.InternalCall)][LCIDConversion(0)] get; [DispId(343)][MethodImpl(MethodImplOptions.InternalCall)][LCIDConversion(0)][param: In] set; }
        /// <summary>
        /// DispId 0 is the COM default member. A late-bound caller gets this value when it reads
        /// the object itself as a value.
        /// </summary>
        [DispId(0)]
        string _Default { [DispId(0)][MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.BStr)] get; }
        //
        // Summary:
        //     Ends application programming interface (API) calls by quitting Microsoft Excel.
        [DispId(302)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Quit();
        //
        // Summary:
        //     Returns or sets a value indicating whether the window object is visible. Read/write
        //     Boolean.
        [DispId(558)]
        bool Visible { [DispId(558)][MethodImpl(MethodImplOptions.InternalCall)][LCIDConversion(0)] get; [DispId(558)][MethodImpl(MethodImplOptions.InternalCall)][LCIDConversion(0)][param: In] set; }
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Represents either a single Excel workbook or a collection of Excel workbooks.
    [ComImport]
    [TypeIdentifier]
    [Guid("000208DA-0000-0000-C000-000000000046")]
    public interface _Workbook
    {
        // Summary:
        //     Activates a workbook. The workbook must already be visible or an error occurs.
        [DispId(304)]
        [LCIDConversion(0)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Activate();
        //
        // Summary:
        //     Closes an object.
        //
        // Parameters:
        //   SaveChanges:
        //     Optional. Determines what action is taken on unsaved changes. If True, unsaved
        //     changes are saved before the workbook is closed. If False, unsaved changes
        //     are not saved before the workbook is closed. If this parameter is missing,
        //     a dialog box is displayed prompting for unsaved changes to be saved before the
        //     workbook is closed.
        //
        //   Filename:
        //     Optional. If this workbook has not been previously saved, this parameter specifies
        //     a file name for the workbook. If this argument is omitted and the workbook
        //     has not been saved, Excel asks the user for a file name.
        //
        //   RouteWorkbook:
        //     Optional. If True, the next recipient in the workbook's routing slip is sent
        //     the workbook. If False or omitted, the workbook is closed without being routed.
        [DispId(277)]
        [LCIDConversion(3)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Close([Optional][MarshalAs(UnmanagedType.Struct)][In] object SaveChanges, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Filename, [Optional][MarshalAs(UnmanagedType.Struct)][In] object RouteWorkbook);
        //
        // Summary:
        //     Returns a collection of all the sheets in the specified or active workbook—either
        //     worksheets or macro sheets. Read-only.
        [DispId(485)]
        Sheets Sheets { [DispId(485)][MethodImpl(MethodImplOptions.InternalCall)][return: MarshalAs(UnmanagedType.Interface)] get; }
        //
        // Summary:
        //     Saves changes to the workbook in a different file.
        //
        // Parameters:
        //   Filename:
        //     Optional. A string value that specifies the name of the file to be saved If
        //     you don't specify a path, Excel saves the file in the current folder.
        //
        //   FileFormat:
        //     Optional. Specifies the file format to use when you save the file. Can be one
        //     of the XlFileFormat constants. If this argument is omitted, Excel uses the current
        //     file format.
        //
        //   Password:
        //     Optional. A case-sensitive string (no more than 15 characters) that indicates
        //     the password to be given out for opening the file. (This provides read-only
        //     access if the password is omitted and a write-reservation password is supplied.)
        //
        //   WriteResPassword:
        //     Optional. A case-sensitive string (no more than 15 characters) that indicates
        //     the password to be given out for saving changes to the file.
        //
        //   ReadOnlyRecommended:
        //     Optional. True to display a message when the file is opened, recommending read-only
        //     access.
        //
        //   CreateBackup:
        //     Optional. True to save a backup file that contains the previous version of the
        //     file that you're saving, in the same folder as the original file.
        //
        //   AccessMode:
        //     Optional. Specifies how to set the access mode for the file. Can be one of the
        //     following XlSaveAsAccessMode constants: xlExclusive, xlNoChange, xlShared.
        //
        //   ConflictResolution:
        //     Optional. A value that indicates how conflicting changes for this workbook are
        //     handled. Can be one of the following constants: xlLocalSessionChanges, xlOtherSessionChanges,
        //     xlUserResolution.
        //
        //   AddToMru:
        //     Optional. True to add this workbook to the list of recently used files. The
        //     default value is False.
        //
        //   TextCodepage:
        //     Optional. Applies to text files only. For a list of possible values, see the
        //     Codepage property.
        //
        //   TextVisualLayout:
        //     Optional. Applies to text files only. For a list of possible values, see the
        //     VisualLayout property.
        //
        //   Local:
        //     Optional. True to save files against the language of Microsoft Excel (including
        //     control panel settings). False to save files against the language of Visual
        //     Basic for Applications (VBA) (that is, the language of the macro code). The
        //     default value is False.
        [LCIDConversion(12)]
        [DispId(1925)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SaveAs([Optional][MarshalAs(UnmanagedType.Struct)][In] object Filename, [Optional][MarshalAs(UnmanagedType.Struct)][In] object FileFormat, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Password, [Optional][MarshalAs(UnmanagedType.Struct)][In] object WriteResPassword, [Optional][MarshalAs(UnmanagedType.Struct)][In] object ReadOnlyRecommended, [Optional][MarshalAs(UnmanagedType.Struct)][In] object CreateBackup, [Optional][DefaultParameterValue(XlSaveAsAccessMode.xlNoChange)][In] XlSaveAsAccessMode AccessMode, [Optional][MarshalAs(UnmanagedType.Struct)][In] object ConflictResolution, [Optional][MarshalAs(UnmanagedType.Struct)][In] object AddToMru, [Optional][MarshalAs(UnmanagedType.Struct)][In] object TextCodepage, [Optional][MarshalAs(UnmanagedType.Struct)][In] object TextVisualLayout, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Local);
    }
}

namespace Microsoft.Office.Interop.Excel
{
    // Summary:
    //     Represents the collection of all the Microsoft Excel Workbook objects that
    //     are currently open in Microsoft Excel.
    [ComImport]
    [TypeIdentifier]
    [Guid("000208DB-0000-0000-C000-000000000046")]
    [DefaultMember("_Default")]
    public interface Workbooks : IEnumerable
    {
        // Summary:
        //     Creates a new workbook.
        //
        // Parameters:
        //   Template:
        //     Optional. If this argument is omitted, Microsoft Excel creates a new workbook
        //     containing a number of blank sheets—either worksheets or macro sheets—based
        //     on the New workbook default settings on the General tab of the Options dialog
        //     box (or the Application.SheetsInNewWorkbook property).
        //
        // Returns:
        //     An Object that represents the new workbook.
        [LCIDConversion(1)]
        [DispId(181)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        Workbook Add([Optional][MarshalAs(UnmanagedType.Struct)][In] object Template);
        //
        // Summary:
        //     Returns the number of objects in the collection.
        [DispId(118)]
        int Count {
            // Counts every workbook open in this Excel instance, including workbooks this tool did
            // not open.
            [DispId(118)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get; }

        // Summary:
        //     Opens a workbook.
        //
        // Parameters:
        //   Filename:
        //     Required. A string value that specifies the name of the file to open.
        //
        //   UpdateLinks:
        //     Optional. Determines how to update links in the file(s) being opened. Omitting
        //     this argument causes the user to be prompted for the way to update the links
        //     (if the workbook being opened contains links). If this argument is: 0 - Links
        //     are not updated. 1 - Links to external workbooks are updated, but links to
        //     remote DDE documents are not. 2 - Links to remote DDE documents are updated,
        //     but links to external workbooks are not. 3 - Links to both remote DDE documents
        //     and external links are updated. There is no user prompt.
        //
        //   ReadOnly:
        //     Optional. True to open the workbook in read-only mode. The default value is
        //     False. If the workbook is known to have Write Reservation (regardless of the
        //     value of the ReadOnly parameter) the workbook is opened read-only, and a message
        //     is displayed.
        //
        //   Format:
        //     Optional. If the file is a text file, this argument specifies the delimiter
        //     character; Excel uses this character to parse the file. If Format is omitted,
        //     the current delimiter is used.
        //
        //   Password:
        //     Optional. A case-sensitive string (no more than 15 characters) that indicates
        //     the password to be used to open a password-protected file. If you omit this
        //     argument, the user is prompted for the password.
        //
        //   WriteResPassword:
        //     Optional. A case-sensitive string (no more than 15 characters) that indicates
        //     the password to be used to write to a write-reserved file. If you omit this
        //     argument, the user is prompted for the password (if necessary).
        //
        //   IgnoreReadOnlyRecommended:
        //     Optional. True to have Excel not display the read-only recommended message (if
        //     the workbook was saved with the Read-Only Recommended option).
        //
        //   Origin:
        //     Optional. For text files, indicates where the file originated, so that code
        //     pages and end-of-line characters can be correctly mapped. Can be one of the
        //     XlPlatform constants: xlMacintosh, xlWindows, or xlMSDOS. If this argument
        //     is omitted, the current operating system is used.
        //
        //   Delimiter:
        //     Optional. If the file is a text file and the Format argument is 6, this argument
        //     is a string that specifies the character to be used as the delimiter. For example,
        //     use Chr(9) for tabs, "," for commas, ";" for semicolons, or a custom character.
        //     Only the first character of the Delimiter string is used.
        //
        //   Editable:
        //     Optional. If this argument is True and the file being opened is an add-in, the
        //     add-in is opened as an editable file. If this argument is True and the file
        //     being opened is a 4.0 Microsoft Excel add-in, the workbook window is hidden.
        //     If this argument is True and the file is a template, the template is opened
        //     for editing. If this argument is False or omitted, the file is opened as a read-only
        //     workbook.
        //
        //   Notify:
        //     Optional. If the file cannot be opened in read/write mode, and this argument
        //     is True, the file is added to the file notification list. When the file is closed,
        //     the user is notified that the file is now available (so that the file can be
        //     opened in read/write mode). If this argument is False or omitted, the OpenText
        //     method fails if the file cannot be opened in read/write mode.
        //
        //   Converter:
        //     Optional. If the file helps to specify which file converter should be used,
        //     this argument is the index number of the file converter that Excel tries first
        //     when the file is opened. Excel next tries the other converters (in a specific
        //     order). If you don't specify this argument, Excel tries the converters in order—the
        //     converters that are installed in the user's Microsoft Windows directory, and
        //     then the converters that are listed in the WIN.INI file (located in the user's
        //     Windows directory).
        //
        //   AddToMru:
        //     Optional. True to add the workbook to the list of recently used files. The default
        //     value is False.
        //
        //   Local:
        //     Optional. When used without the UpdateLinks argument, this argument is True
        //     to have Microsoft Excel use its own language when loading a file, including
        //     control panel settings. When this argument is False (or omitted), Microsoft
        //     Excel uses the language of the macro code. When used with the UpdateLinks argument,
        //     this argument is True to have Microsoft Excel convert any worksheet functions
        //     (stored in English) in formulas and named formulas to the language of the user.
        //
        //   CorruptLoad:
        //     Optional. Specifies a user action if a corrupt workbook is opened.
        //
        // Returns:
        //     An Object that represents the workbook that has been opened.
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1923)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [LCIDConversion(15)]
        Workbook Open([MarshalAs(UnmanagedType.BStr)][In] string Filename, [Optional][MarshalAs(UnmanagedType.Struct)][In] object UpdateLinks, [Optional][MarshalAs(UnmanagedType.Struct)][In] object ReadOnly, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Format, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Password, [Optional][MarshalAs(UnmanagedType.Struct)][In] object WriteResPassword, [Optional][MarshalAs(UnmanagedType.Struct)][In] object IgnoreReadOnlyRecommended, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Origin, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Delimiter, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Editable, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Notify, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Converter, [Optional][MarshalAs(UnmanagedType.Struct)][In] object AddToMru, [Optional][MarshalAs(UnmanagedType.Struct)][In] object Local, [Optional][MarshalAs(UnmanagedType.Struct)][In] object CorruptLoad);
    }
}

namespace Microsoft.Office.Interop.Excel
{
    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlSaveAsAccessMode")]
    public enum XlSaveAsAccessMode
    {
        xlNoChange = 1
    }

    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlLineStyle")]
    public enum XlLineStyle
    {
        xlContinuous = 1
    }

    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.XlBordersIndex")]
    public enum XlBordersIndex
    {
        xlEdgeLeft = 7,
        xlEdgeTop = 8,
        xlEdgeBottom = 9,
        xlEdgeRight = 10
    }

    [TypeIdentifier("00020813-0000-0000-c000-000000000046", "Microsoft.Office.Interop.Excel.Constants")]
    public enum Constants
    {
        xlCenter = -4108,
        xlLeft = -4131,
        xlRight = -4152
    }

    [ComImport]
    [Guid("000208DA-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    public interface Workbook : _Workbook
    {
    }

    [ComImport]
    [Guid("000208D7-0000-0000-C000-000000000046")]
    [TypeIdentifier]
    public interface Sheets : IEnumerable
    {
    }
}
