' Validates and normalizes the text of configuration fields, with one Shared TryParse-style
' function per field, grouped into nested classes by the element each field belongs to. Every
' function takes the raw string and a ByRef result. It first clears the shared error state, sets
' result to the input, and on success usually replaces result with a normalized form such as the
' plain text of the parsed integer. On failure it records a resource message, the offending value
' and an element label in Shared fields, which callers read through GetErrorMessage, GetErrorValue
' and GetErrorCallPoint. Many failure paths return the NoErrorCheck flag instead of False, so with
' the flag set they report success while the error fields still describe the problem; other paths
' return False regardless of the flag. The error fields are shared by every function, so they must
' be read right after the failing call, before another check clears them.
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Holds the shared error state and the nested per-element validators, and is used only through
''' Shared members. The nested classes can call the Private Shared helpers below because a nested
''' type may access the private members of the type that encloses it.
''' </summary>
Public Class CheckValue

    ' エラーチェックを行わないか
    Private Shared mNoErrCheckFlg As Boolean = False
    ' エラーチェックを行わないか(プロパティ)
    Public Shared Property NoErrorCheck() As Boolean
        Get
            ' GetErrorReturn reads this flag. When it is True, every failure path that returns
            ' GetErrorReturn reports success instead, so a caller can accept out-of-range data
            ' while the error fields still hold the message, value and label.
            Return mNoErrCheckFlg
        End Get
        Set(ByVal value As Boolean)
            ' The setting is Shared and stays in force until it is set again. It applies to every
            ' validator in this class and every nested class, not only to the next call.
            mNoErrCheckFlg = value
        End Set
    End Property

    ' エラーメッセージ
    Private Shared mErrMsg As String = String.Empty
    ' エラーメッセージ取得(パブリックメソッド)
    Public Shared Function GetErrorMessage() As String
        ' After a failing check this holds that check's resource text. After a check that passed
        ' it holds an empty string, because every TryParse begins with ClearError.
        Return mErrMsg
    End Function
    ' エラー値
    Private Shared mErrValue As String = String.Empty
    ' エラー値取得(パブリックメソッド)
    Public Shared Function GetErrorValue() As String
        ' Holds the raw input of the last failing check exactly as the caller passed it, without
        ' trimming or normalization, so it can differ from anything written to result.
        Return mErrValue
    End Function
    ' エラー呼び出し元
    Private Shared mErrCallPoint As String = String.Empty
    ' エラー呼び出し元取得(パブリックメソッド)
    Public Shared Function GetErrorCallPoint() As String
        ' Holds the label built by the failing function, usually the class's ELEMENTNAME prefix
        ' followed by the field name, such as "BACnet VendorID". A few functions build a bare
        ' label instead.
        Return mErrCallPoint
    End Function

    ' エラークリア(プライベートメソッド)
    Private Shared Sub ClearError()
        ' Every TryParse calls this first, so a later GetErrorMessage never reports a failure left
        ' over from an earlier call. All three fields are reset together, so they always describe
        ' the same call or are all empty.
        mErrMsg = String.Empty
        mErrValue = String.Empty
        mErrCallPoint = String.Empty
    End Sub
    ' エラーセット(プライベートメソッド)
    Private Shared Sub SetErrorMessage(ByVal errorMessage As String, _
                                       ByVal errorValue As String, _
                                       ByVal errorCallPoint As String, _
                                       Optional ByVal msgID As String = "")
        ' Stores the three parts of one failure. Only the most recent failure is kept, because
        ' each call overwrites all three fields.
        Dim IDString As String = String.Empty
        If (msgID.Length > 0) Then
            IDString = msgID & vbNewLine
        End If
        ' This reset discards the ID text built just above. mErrMsg therefore ends up equal to
        ' errorMessage alone: a msgID of "MSG12000001" adds nothing to the stored message.
        IDString = ""
        mErrMsg = IDString & errorMessage
        mErrValue = errorValue
        mErrCallPoint = errorCallPoint
    End Sub
    ' エラー戻り値取得(プライベートメソッド)
    Private Shared Function GetErrorReturn() As Boolean
        ' Returning the flag rather than False is what lets NoErrorCheck turn a failed validation
        ' into a True result. The error fields have already been filled by SetErrorMessage, so
        ' callers can still report the problem.
        Return mNoErrCheckFlg
    End Function

    ' 共通部
    Public Class CommonCheck

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "CommonCheck "

        '***************************************
        '* IP Octet1
        '* 
        '***************************************
        Public Shared Function TryParseIP_Octet1(ByVal value As String, ByRef result As String) As Boolean
            ' Requires an IP address whose first byte is from 1 to 223 and is not 127, with a
            ' separate message for each kind of failure. On success result holds the address as
            ' IPAddress.ToString renders it.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IP Octet1"

            Dim addressBytes As System.Net.IPAddress
            ' result is set before any check, so on every failure path it still holds the
            ' untouched input. A caller running with NoErrorCheck therefore receives the original
            ' text along with the True return.
            result = value
            ' This TryParse only tests whether the text parses. Its out argument is a temporary
            ' instance, and the address actually examined is produced by Parse on the next step.
            ' Text that is not an address records MSG12000001 and returns the NoErrorCheck flag.
            If False = System.Net.IPAddress.TryParse(value, New System.Net.IPAddress(&H0)) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' Parse gets the same text that TryParse just accepted, so it yields the address to
            ' inspect. GetAddressBytes returns 4 bytes for IPv4 and 16 for IPv6, and only byte 0
            ' is examined below.
            addressBytes = System.Net.IPAddress.Parse(value)
            If addressBytes.GetAddressBytes()(0) = &H7F Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG61000002, value, element, "MSG61000002")
                Return CheckValue.GetErrorReturn
            End If
            If addressBytes.GetAddressBytes()(0) > &HDF OrElse addressBytes.GetAddressBytes()(0) < &H1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG61000003, value, element, "MSG61000003")
                Return CheckValue.GetErrorReturn
            End If

            ' result is replaced by the canonical text from IPAddress.ToString, so the stored
            ' spelling may differ from what was typed, while the value is the same.
            result = addressBytes.ToString
            Return True

        End Function

    End Class

    ' Nodeコマンド
    Public Class Command

        Public Shared Function TryParseCommand(ByVal value As String, ByRef result As String) As Boolean
            ' Performs no validation. It clears the error state, copies the input into result and
            ' always returns True, so any command text is accepted, including empty text.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function

    End Class

    ' MNetGroupList要素
    Public Class MnetGroupListElement

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "MnetGroupList "

        '***************************************
        '* Index: Mnetグループ一覧のインデックスを取得します。
        '* 
        '*   任意の数字
        '*   （１〜３）
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts the integers 0 to 3. A value outside 1 to 3 is rejected only when it is not
            ' 0. Both failure paths return False directly, so NoErrorCheck has no effect on this
            ' field.
            Call CheckValue.ClearError()

            ' Failures from this function appear in GetErrorCallPoint as "MnetGroupList Ec".
            Dim element = ELEMENTNAME & "Ec"

            Dim parseValue As Integer = 0
            result = value
            ' Integer.TryParse accepts surrounding whitespace and a leading sign, so " 2 " and
            ' "+2" both parse to 2. Empty text, non-digits, decimals and numbers beyond the
            ' Integer range fail here with MSG12000001.
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            ' Worked cases: 2 is inside the range and passes. 0 is outside it but passes the inner
            ' test. 4 and -1 reach the message and return False.
            If 3 < parseValue OrElse parseValue < 1 Then
                If parseValue <> 0 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                    Return False
                End If
            End If

            ' The integer is written back as plain text, so "03" is stored as "3" and " 2 " as
            ' "2".
            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' MNetGroupRecord要素
    Public Class MnetGroupRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "MnetGroupRecord "

        '***************************************
        '* Group: 対象グループを取得します。
        '* 
        '*   任意の数字
        '*   （１〜５０）
        '***************************************
        Public Shared Function TryParseGroup(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 1 to 50, and both failure paths return False whatever NoErrorCheck says. On
            ' success result keeps the caller's text: unlike most numeric fields it is not
            ' normalized, so "07" stays "07".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Group"

            Dim parseValue As Integer = 0
            result = value
            ' Non-numeric or blank text fails here with MSG12000001. Numbers such as "51" or "0"
            ' parse, then fail the range test below with MSG32200002.
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 50)", value, element, "MSG32200002")
                Return False
            End If

            Return True

        End Function
        '***************************************
        '* Model: モデルを取得します。
        '* 
        '*   PAC-IF011B
        '***************************************
        Public Shared Function TryParseModel(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts any model text, including empty. The label is built but never recorded,
            ' because no path here can fail.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Model"

            result = value

            Return True

        End Function
        '***************************************
        '* Address: アドレスを取得します。
        '* 
        '*   任意の数字
        '   （０〜２５０）
        '***************************************
        Public Shared Function TryParseAddress(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 250 and normalizes the text, so "007" becomes "7". Both failure paths
            ' return False regardless of NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Address"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            ' Boundary cases: 0 and 250 pass, while 251 and -1 fail with MSG32200002 followed by a
            ' line break and the range text.
            If 250 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 250)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' BACnet要素
    Public Class BACnet

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "BACnet "

        '***************************************
        ' Operation - 起動・停止モードをあたえます。
        '    START ...起動
        '    END   ...停止
        '***************************************
        Public Shared Function TryParseOperation(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only the exact strings "START" or "END". Any other text, including empty,
            ' records MSG12000001 and returns the NoErrorCheck flag. result is never changed from
            ' the input.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Operation"

            result = value
            ' The list of accepted strings is closed. A new operation keyword must be added as
            ' another Case string, or it falls to Case Else.
            Select Case value
                Case "START",
                     "END"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' DeviceObjectIdentifier - デバイスオブジェクトインスタンス番号
        '    0 - 4194302
        '***************************************
        Public Shared Function TryParseDeviceObjectIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 and stores the plain integer text, so "0100" becomes "100".
            ' "4194303" parses but fails the range test. "5000000000" is too large for Integer, so
            ' it fails the parse with MSG12000001 instead of the range message.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceObjectIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 4194302 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' DeviceObjectName - デバイスオブジェクト名
        '   最大32文字
        '   利用可能英数字記号: 半角スペース、アルファベット(小文字、大文字)、数字（０、１、２、３、４、５、６、７、８、９）、「―」（ハイフン)、「_」(アンダーバー)
        '***************************************
        Public Shared Function TryParseDeviceObjectName(ByVal value As String, ByRef result As String) As Boolean
            ' Substitutes a default name for blank input. Otherwise it requires at most 32
            ' characters drawn from letters, digits, space, hyphen and underscore. result receives
            ' either the default or the unchanged input.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceObjectName"

            Dim str As String = value
            ' Only ordinary spaces are removed for the blank test. A string of spaces counts as
            ' blank, but a string containing a tab does not, so it goes on to the pattern check
            ' and fails there.
            str = str.Replace(" ", "")
            If str = "" Then
                ' Empty or all-space input is not an error. result becomes the fixed default text,
                ' and the function returns True without running the checks below.
                result = "Device Object"
            Else
                ' The pattern is tested on the original value, spaces included. The escaped hyphen
                ' inside the class is literal, and the + requires at least one character. For
                ' example, "AHU-1 North_2" passes, while "Room#2" fails with MSG12000002.
                If Not Regex.IsMatch(value, "^[a-zA-Z0-9 _\-]+$") Then

                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000002, value, element, "MSG12000002")
                    Return CheckValue.GetErrorReturn
                End If

                ' This check runs after the character check. A 40-character name that also
                ' contains an invalid character therefore reports MSG12000002, not the length
                ' message. A name of exactly 32 characters passes.
                If value.Length > 32 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000003, value, element, "MSG12000003")
                    Return CheckValue.GetErrorReturn
                End If

                ' The accepted value is stored untrimmed, so leading and trailing spaces are kept
                ' as typed.
                result = value
            End If

            Return True

        End Function
        '***************************************
        ' VendorID - デバイスベンダーID
        '    0 - 65535
        '***************************************
        Public Shared Function TryParseVendorID(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 65535, the span of an unsigned 16-bit number, and stores the normalized
            ' integer text. "65536" fails with MSG32200002, and "abc" fails with MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "VendorID"

            Dim parseValue As Integer = 0
            ' Setting result first means a failure under NoErrorCheck still hands back the raw
            ' input. The normalized form is written only on the success path below.
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' APDU_SegmentTimeout - APDUセグメントタイムアウト　(単位：ミリ秒）
        '    0 - 99999
        '***************************************
        Public Shared Function TryParseAPDU_SegmentTimeout(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 99999, which the header gives as milliseconds. "100000" fails the range
            ' test. "1.5" fails the integer parse, because Integer.TryParse does not accept a
            ' decimal point.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "APDU_SegmentTimeout"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 99999 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 99999)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' APDU_SegmentSupported - セグメントメッセージサポート
        '    0 (セグメントメッセージを送信)
        '    3 (セグメントメッセージを送信しない)
        '***************************************
        Public Shared Function TryParseAPDU_SegmentSupported(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only 0 or 3. The parsed integer is turned back into text before matching, so
            ' "03" and " 3" both match Case "3" and are stored as "3".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "APDU_SegmentSupported"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' Matching on parseValue.ToString rather than on the raw value is what makes padded or
            ' zero-prefixed input acceptable. A raw "03" would not equal the literal "3".
            Select Case parseValue.ToString
                Case "0",
                     "3"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 3)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
            End Select
            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' APDU_Timeout - APDUタイムアウト　(単位：ミリ秒)
        '    0 - 99999
        '***************************************
        Public Shared Function TryParseAPDU_Timeout(ByVal value As String, ByRef result As String) As Boolean
            ' Uses the same 0 to 99999 bound as APDU_SegmentTimeout. "+3000" is stored as "3000",
            ' and "-1" fails with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "APDU_Timeout"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 99999 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 99999)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' APDU_Retries - APDUリトライ
        '    0 - 99999
        '***************************************
        Public Shared Function TryParseAPDU_Retries(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts integers 0 to 99. For example, 99 passes and 100 fails the range test with
            ' MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "APDU_Retries"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' This comparison decides the accepted range. The text appended to the message on the
            ' next line is separate from it.
            If 99 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 99999)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' UseRemoteBBMD - リモートBBMD使用に設定します。
        '    0 - 1
        '***************************************
        Public Shared Function TryParseUseRemoteBBMD(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch: any integer other than 0 or 1 fails, and "01" is normalized to "1". A
            ' blank value fails the parse with MSG12000001, not the range message.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "UseRemoteBBMD"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' AndAlso rejects only a value that is neither 0 nor 1. For example, 2 fails the first
            ' comparison and then the second, so it is rejected.
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        ' TimeToLive - TimeToLive　(単位：秒)
        '    0 - 1092
        '***************************************
        Public Shared Function TryParseTimeToLive(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 1092, which the header gives as seconds. 1092 passes and 1093 fails
            ' with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "TimeToLive"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 1092 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 1092)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' CheckInterval - チェック間隔　(単位：秒)
        '    0 - 999
        '***************************************
        Public Shared Function TryParseCheckInterval(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 999 seconds. "1000" fails the range test. "0" passes, so an interval of
            ' zero is not treated as an error here.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "CheckInterval"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 999 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 999)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' BACnetPortNo - BACnetポート番号　
        '    0 - 65535
        '***************************************
        Public Shared Function TryParseBACnetPortNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 65535 and normalizes the text, so "08080" becomes "8080". Port 0 is not
            ' rejected.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "BACnetPortNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function

        '***************************************
        ' Mode 
        '
        '***************************************
        Public Shared Function TryParseMode(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only the empty string or "DRY". Empty is a valid value here, so a missing
            ' mode is not an error. result stays equal to the input in every case.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Mode"

            result = value
            Select Case value
                Case "",
                     "DRY"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' Fan - 風量設定
        '    "" - 変更なし
        '    MIDDLE - 中
        '***************************************
        Public Shared Function TryParseFan(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only the empty string or "MIDDLE", and the header describes empty as no
            ' change. Any other text, including another speed or lowercase "middle", fails with
            ' MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Fan"

            result = value
            Select Case value
                Case "",
                     "MIDDLE"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' AirConTimeset - AirConTimeset設定
        '    0 - 設定ＯＦＦ
        '    1 - 設定ＯＮ
        '***************************************
        Public Shared Function TryParseAirConTimeset(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch that follows the parse, range and normalize sequence used throughout
            ' this class. "1" is stored as "1", and "2" fails with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "AirConTimeset"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' UnSetAlarm - アラーム状態をリセットします。
        '    0 - 設定しない
        '    1 - 設定する
        '***************************************
        Public Shared Function TryParseUnSetAlarm(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch: 1 requests the reset described in the header and 0 does not.
            ' Non-integer text fails with MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "UnSetAlarm"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' SetIgnoreTimeSynchro - HA（ビルシステム）からの時刻マスター設定を禁止します
        '    0 - 設定しない
        '    1 - 設定する
        '***************************************
        Public Shared Function TryParseIgnoreTimeSynchro(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch whose failures are labelled "BACnet SetAETimesynchronization", not with
            ' this function's name. Search GetErrorCallPoint output for that label.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "SetAETimesynchronization"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' ElectricPower - データ収集設定
        '   0 - データ収集しない
        '   1 - データ収集する
        '***************************************
        Public Shared Function TryParseElectricPower(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for data collection. "+1" parses and is normalized to "1", and "1.0"
            ' fails the integer parse.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ElectricPower"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' OperationModeStateAuto - 冷暖房自動機能
        '   0 - 無効
        '   1 - 有効
        '***************************************
        Public Shared Function TryParseOperationModeStateAuto(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for the automatic heating and cooling function described in the header.
            ' Any other integer, such as 2, fails the range test.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "OperationModeStateAuto"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function

        ' RCOperationToBOMO - BOサーモ操作設定
        '    0 - 無効
        '    1 - 有効
        '***************************************
        Public Shared Function TryParseRCOperationToBOMO(ByVal value As String, ByRef result As String) As Boolean
            ' Delegates the whole check to TryParse0To1 below. It passes a resource string as the
            ' field name, so the error label is ELEMENTNAME followed by that resource's text, and
            ' the shared error state is cleared inside the helper.
            Return BACnet.TryParse0To1(value, My.Resources.XML_RCOPERATIONTOBOMO, result)
        End Function
        ' MAJORVersion - MAJORバージョン番号　(読み取り専用)
        '***************************************
        Public Shared Function TryParseMAJORVersion(ByVal value As String, ByRef result As String) As Boolean
            ' A read-only version field: the value is accepted as it is, with no format check, so
            ' any text, including empty, returns True.
            Call CheckValue.ClearError()

            result = value
            Return True
        End Function
        ' MINORVersion - MINORバージョン番号　(読み取り専用)
        '***************************************
        Public Shared Function TryParseMINORVersion(ByVal value As String, ByRef result As String) As Boolean
            ' Like TryParseMAJORVersion, this only clears the error state and echoes the input.
            Call CheckValue.ClearError()

            result = value
            Return True
        End Function
        ' BACnetVersion - BACnetバージョン情報　(読み取り専用)
        '***************************************
        Public Shared Function TryParseBACnetVersion(ByVal value As String, ByRef result As String) As Boolean
            ' Another pass-through for a read-only field. Nothing is parsed or normalized, and the
            ' function cannot fail.
            Call CheckValue.ClearError()

            result = value
            Return True
        End Function
        ' SystemMode - ON LINE/OFFLINE/INITIAL - 運転状態
        '***************************************
        Public Shared Function TryParseSystemMode(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only ONLINE, OFFLINE or INITIAL as spelled. Other text records MSG12000001
            ' and returns the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "SystemMode"
            ' SystemModeはNorRegFuncのバージョンが3.0.0.0以降の場合有効(PAC_IF011B-Eより追加)
            result = value
            ' The three accepting Case arms have empty bodies, and that is enough to accept the
            ' value: VB Select Case never falls through, so only Case Else records an error.
            Select Case value
                Case "ONLINE" 'SystemMode Online
                Case "OFFLINE" 'SystemMode Offline
                Case "INITIAL" 'SystemMode Initial
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        ' Polling - ポーリング動作設定
        '***************************************
        Public Shared Function TryParsePolling(ByVal value As String, ByRef result As String) As Boolean
            ' The label is the bare "Polling", without the BACnet prefix most fields in this class
            ' use. The rule is the usual 0 or 1, normalized.
            Call CheckValue.ClearError()

            Dim element = "Polling"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function

        ' DelayTime - 入力値変化遅延
        '    0 - 600
        '***************************************
        Public Shared Function TryParseDelayTime(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 600 and labels failures with the bare "DelayTime". "600" passes, and
            ' "601" fails with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = "DelayTime"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 600 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 600)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function

        '***************************************
        ' InstanceNo - インスタンス更新で利用する開始インスタンス番号を取得します。
        '    0 - 4194302
        '***************************************
        Public Shared Function TryParseInstanceNo(ByVal value As String, ByRef result As String) As Boolean
            ' Uses the same 0 to 4194302 bound as DeviceObjectIdentifier, held in a local so that
            ' the test and the message use one number. Failures are labelled "StartInstanceNo".
            Call CheckValue.ClearError()

            Dim MAXValue As Integer = 4194302
            Dim element = "StartInstanceNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If MAXValue < parseValue OrElse parseValue < 0 Then
                ' The message is built from MAXValue and reads "(0 - 4194302)". Both & and +
                ' concatenate here because both operands are strings.
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - " & MAXValue.ToString + ")", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function

        '***************************************
        ' NumberOfScheduleObj - スケジュールオブジェクト登録数
        '    0 - 50
        '***************************************
        Public Shared Function TryParseNumberOfScheduleObj(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 50 and labels failures "NumberOfSchedule". "50" passes, and "51" fails
            ' the range test.
            Call CheckValue.ClearError()

            Dim element = "NumberOfSchedule"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 50 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 50)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' NumberOfCalendarObj - カレンダーオブジェクト登録数
        '    0 - 10
        '***************************************
        Public Shared Function TryParseNumberOfCalendarObj(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 10 and labels failures "NumberOfCalendar". Zero is allowed, so a
            ' configuration without calendar objects passes.
            Call CheckValue.ClearError()

            Dim element = "NumberOfCalendar"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 10 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 10)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' ForcedOffReset - 強制OFFリセット
        '   ON
        '***************************************
        Public Shared Function TryParseForcedOffReset(ByVal value As String, ByRef result As String) As Boolean
            ' Only the exact text "ON" is accepted. Empty text, "OFF" and "on" all fail with
            ' MSG12000001. The Case "ON" arm is empty but still accepts, because Select Case does
            ' not fall through.
            Call CheckValue.ClearError()

            Dim element = "SystemForcedOffReset"

            result = value
            Select Case value
                Case "ON" 'SystemFolcedOffReset
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' LC24h - 24hスケジュール有効
        '***************************************
        Public Shared Function TryParseLC24h(ByVal value As String, ByRef result As String) As Boolean
            ' Matches the literal strings "0" and "1" without parsing. " 1" and "01" therefore
            ' fail here, although the 0/1 integer fields elsewhere in this class accept and
            ' normalize them. result is left as the input.
            Call CheckValue.ClearError()

            Dim element = "LC24h"

            result = value
            Select Case value
                Case "0" 'LC24hOff
                Case "1" 'LC24hOn
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select
            Return True

        End Function
        'Man0_1
        Private Shared Function TryParse0To1(ByVal value As String, _
                                             ByVal element As String, _
                                             ByRef result As String) As Boolean
            ' The shared 0/1 validator behind TryParseRCOperationToBOMO. It prefixes the field
            ' name it receives with ELEMENTNAME so that errors carry a full label, then follows
            ' the same parse, range and normalize sequence as the hand-written 0/1 checks above.
            Call CheckValue.ClearError()

            ' element is passed ByVal, so prefixing it here does not change the caller's string.
            ' The label becomes, for example, "BACnet " followed by the resource text.
            element = ELEMENTNAME & element

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True
        End Function
    End Class

    ' Class Record Object エレメント
    Public Class ObjectRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "ObjectRecord "

        '***************************************
        '* Type: オブジェクトの種類を取得します。
        '*
        '*(デバイスオブジェクト) 
        '  BI: Binary Input
        '  BO: Binary Output
        '  BV: Binary Value
        '  MI: Multistate Input
        '  MO: Multistate Output
        '  AI: Analog Input
        '  AO: Analog Output
        '  AV: Analog Value
        '  PR: Program Object
        '  
        ' 管理用オブジェクト--------------------
        '  ET: Environment Temprature
        '  VS: Virtual Sensor
        '  IM: Idling Management
        '  DM: Discharge Temperature Management
        '  IZ: Indoor Humidity Temperature Sensor Object
        '  VW: Virtual Wiring Controller
        '  PT: PM25 Temperature Sensor
        '  FE: Fire Emergency Information
        '  AE: Air Conditioning Emergency Information
        ' ----------------------------------------
        ' Gw,KEX,カード制御 ----------------------------------------
        '  CAL: Calendar Object
        '  SCH: Schedule Object
        '  LOG: Log Management Object
        '  AC:  Access Control
        '***************************************
        Public Shared Function TryParseType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts the seven device codes AI, AV, BI, BO, BV, MI and MO, and the four codes
            ' CAL, SCH, LOG and AC. Other codes named in the header, such as AO, PR or ET, fail
            ' with MSG12000001 and return the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Type"

            result = value
            Select Case value
                ' デバイスオブジェクト
                Case "AI", _
                     "AV", _
                     "BI", _
                     "BO", _
                     "BV", _
                     "MI", _
                     "MO"
                    ' Gw,カスタム
                Case "CAL", _
                     "SCH", _
                     "LOG", _
                     "AC"
                    ' The device-code arm above has only a comment as its body and still accepts.
                    ' This Exit Select simply ends the second arm, and both arms lead to the same
                    ' True return.
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* ObjectClass : オブジェクトの分類を取得します。
        '*
        '*(デバイスオブジェクト) 
        '*   0:  入力
        '*   1:  出力
        '*   3:  仮想
        ' ----------------------------------------
        ' 管理用オブジェクト--------------------
        ' ET: Environment Temprature
        ' VS: Virtual Sensor
        ' IM: Idling Management
        ' DM: Discharge Temperature Management
        ' IZ: Indoor Humidity Temperature Sensor Object
        ' VW: Virtual Wiring Controller
        ' PT: PM25 Temperature Sensor
        ' FE: Fire Emergency Information
        ' AE: Air Conditioning Emergency Information
        ' ----------------------------------------
        ' Gw,KEX,カード制御
        ' Calendar:      2:
        ' Schedule:      3:
        ' LogManagement  4:
        ' AccessControl  5:
        '***************************************
        Public Shared Function TryParseObjectClass(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts exactly one decimal digit as text, "0" to "9". "00", "10" and " 1" all fail.
            ' Failure returns False directly, so NoErrorCheck has no effect on this field.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ObjectClass"

            result = value
            Select Case value
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9" ' 番号
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return False
            End Select

            Return True

        End Function
        '***************************************
        '* コントロールタイプを取得します。
        '*
        '*(デバイスオブジェクト) 
        '  01: Binary Light
        '  02: Combination Light
        '  03: On/Off Discharge Temp
        '  04: Combination Discharge
        '  05: Stepping Discharge Temp
        '  06: Combination Stepping Discharge
        '  07: Pulse Solenoid Valve
        '  08: External Temp 
        '  09: Area Temp
        '  10: Discharge Temp 
        '  11: Dehumidify HT 
        '  12: Set Temp
        '  13: Set Temp DIH
        '  14: VRV System
        '  15: Sensor
        '  16: Visualization Sensor
        '  17: On/OffDischargeAI
        '  20: Presence Time Setting
        '  21: Absence Time Setting
        '  22: ScheduleManageObj
        '  23: FcuConsanyoryou
        '  24: OverrideSchedule
        '  25: BmsPriorityOverride
        '  26: Outdoor Temp
        '  27: Outdoor Humidity
        '  28: TwoPosValve
        '  32: Lighting ScheduleAI
        '  33: Lighting ScheduleMO
        '  35: SecondLightManage
        '  36: SecondLightSchedule
        '  37: ScheduleManageAI
        '  38: ModeSchedules
        '  39: ModeOverride
        '  40: ModeBmsPriorityOvride
        '  41: Temp
        '  42: Humidity
        '  43: Atm Pressure
        '  44: CO2 Concentratio
        '  45: Co Concentratio
        '  46: Nox Concentratio
        '  47: Noise
        '  48: Toctotalvolatileorganiccompounds
        '  49: Pm25
        '  50: PmVirtualAICtrl
        ' ----------------------------------------
        ' 管理用オブジェクト--------------------
        ' ET: Environment Temprature
        ' VS: Virtual Sensor
        ' IM: Idling Management
        ' DM: Discharge Temperature Management
        ' IZ: Indoor Humidity Temperature Sensor Object
        ' VW: Virtual Wiring Controller
        ' PT: PM25 Temperature Sensor
        ' FE: Fire Emergency Information
        ' AE: Air Conditioning Emergency Information
        ' ----------------------------------------
        ' Gw,KEX,カード制御
        '  2 : CalendarDateRange   --------------------------	
        '      CalendarSpecialDay  --------------------------	
        '  3 : ScheduleControlInfo -------------------------- 	
        '      ScheduleTimeValueList -------------------------- 	
        '      ScheduleSpecialDay -------------------------- 	
        '      ScheduleEventException -------------------------- 	
        '      ScheduleNextDay -------------------------- 	
        '  4 : LogManagementObj -------------------------- 	
        '  5 : AccessControlObj -------------------------- 	
        '***************************************
        Public Shared Function TryParseMemberNo(ByVal value As String, ByRef result As String) As Boolean
            ' Matches fixed two-character codes, so single-digit numbers need a leading zero: "01"
            ' passes and "1" fails. Besides the listed device codes, 80 and 83 to 88 are accepted,
            ' and gaps such as 18, 19, 29 or 34 are rejected. Failure returns False regardless of
            ' NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "MemberNo"

            result = value
            Select Case value
                ' デバイスオブジェクト
                Case "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", _
                     "11", "12", "13", "14", "15", "16", "17", "20", "21", "22", _
                     "23", "24", "25", "26", "27", "28", "32", "33", "35", "36", _
                     "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", _
                     "47", "48", "49", "50", "80", _
                     "83", "84", "85", "86", "87", "88" ' 管理用オブジェクト
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return False
            End Select

            Return True

        End Function
        '***************************************
        '* 使用フラグを取得します。
        '*   1(ON)または0(OFF)を返します。
        'コントロールタイプが32, 33以外は無視する
        '***************************************
        Public Shared Function TryParseUseFlag(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 flag. The check does not look at the control type, so every call applies the
            ' 0/1 rule whatever object the flag belongs to.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "UseFlag"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* オブジェクトネームを取得します。
        '* 制限なし
        '***************************************
        Public Shared Function TryParseObjectName(ByVal value As String, ByRef result As String) As Boolean
            ' Any object name is accepted unchanged, including empty text. Nothing is recorded and
            ' the function always returns True.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        ''' <summary>
        ''' COV使用有無を取得します。
        ''' </summary>
        ''' <returns>
        ''' 0は使用しない、1は使用する
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function TryParseCOV(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for COV use. "1" passes, and "2" fails with MSG32200002, returning the
            ' NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "COV"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True
        End Function
        ''' <summary>
        ''' COV数を取得します。
        ''' </summary>
        ''' <returns>
        ''' 1 - 10、空は未設定
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function TryParseCOVNo(ByVal value As String, ByRef result As String) As Boolean
            ' Blank is a valid unset state: empty or whitespace-only input yields an empty result
            ' and True. Otherwise the value must be an integer from 1 to 10, and it is normalized.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "COVNo"
            Dim parseValue As Integer = 0
            result = value
            ' Trim is used only for the blank test. A non-blank value is parsed from the original
            ' text, which Integer.TryParse allows to have surrounding spaces, so " 5 " becomes
            ' "5".
            If value.Trim.Equals(String.Empty) = False Then
                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 10 < parseValue OrElse parseValue < 1 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If

                result = parseValue.ToString
            Else
                ' Clearing result here turns input such as "   " into an empty string, so callers
                ' can tell the unset state apart from any number.
                result = String.Empty
            End If

            Return True
        End Function
        ''' <summary>
        ''' COV判定値を取得します。
        ''' </summary>
        ''' <returns>
        ''' 0.000001 - 99.99999
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function TryParseCOVIncrement(ByVal value As String, ByRef result As String) As Boolean
            ' Parses a Double from 0.000001 to 99.99999 inclusive and reformats it with one
            ' required decimal place and up to five optional ones.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "COVIncrement"
            Dim parseValue As Double = 0
            result = value
            ' Double.TryParse uses the current culture for the decimal separator and also accepts
            ' exponent notation, so "1e-3" parses to 0.001.
            If Double.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' Boundaries: 0.000001 and 99.99999 pass, while 0 and 100 fail with MSG32200002.
            ' Negative numbers are below the lower bound and fail as well.
            If 99.99999 < parseValue OrElse parseValue < 0.000001 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0.000001 - 99.99999)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            ' The pattern "0.0#####" keeps at least one and at most six decimal places and rounds
            ' beyond that: 1 becomes "1.0", 0.5 becomes "0.5", and 12.3456789 becomes "12.345679".
            ' Formatting also follows the current culture.
            result = parseValue.ToString("0.0#####")
            Return True
        End Function
        '***************************************
        '* イベント通知を取得します。
        ' アラームとイベントの総称
        '   
        '   0(しない) or 1(する)を返します。
        '***************************************
        Public Shared Function TryParseEvent(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for event notification. Non-integer text records MSG12000001, and an
            ' out-of-range integer records MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Event"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* イベント通知IDを取得します。
        '   0-4194302
        '***************************************
        Public Shared Function TryParseNcClassId(ByVal value As String, ByRef result As String) As Boolean
            ' An optional instance number: blank or whitespace input gives an empty result and
            ' True. Otherwise the value must be from 0 to 4194302 and is normalized, so "0042"
            ' becomes "42".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NcClassId"

            Dim parseValue As Integer = 0
            result = value
            If value.Trim.Equals(String.Empty) = False Then
                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 4194302 < parseValue OrElse parseValue < 0 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If

                result = parseValue.ToString
            Else
                result = String.Empty
            End If

            Return True

        End Function
        '***************************************
        '* OffNormalを取得します。
        '   0(しない) or 1(する)を返します。
        '***************************************
        Public Shared Function TryParseOffNormal(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch, checked and normalized like the other notification flags in this
            ' class.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "OffNormal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Faultを取得します。
        '   0(しない) or 1(する)を返します。
        '***************************************
        Public Shared Function TryParseFault(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for the fault transition, with the same rules as TryParseOffNormal.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Fault"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Normalを取得します。
        '   0(しない) or 1(する)を返します。
        '***************************************
        Public Shared Function TryParseNormal(ByVal value As String, ByRef result As String) As Boolean
            ' A 0/1 switch for the normal transition. "1" is kept as "1", and "-1" fails the range
            ' test.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Normal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 <> parseValue AndAlso 1 <> parseValue Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 or 1)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* 通知の種類を取得します。
        '   ALARM または EVENT を返します。
        '***************************************
        Public Shared Function TryParseNotifyType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "ALARM" or "EVENT". Other text, including empty, records MSG12000001
            ' and returns the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NotifyType"

            result = value

            Select Case value
                Case "ALARM", _
                     "EVENT"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
    End Class

    '***************************************
    '* Class See NotificationClassList
    '*   0,254,255
    '***************************************
    Public Class NotificationClassList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "NotificationClassList "

        '***************************************
        '* Index - 通知クラステーブルのインデックスを取得します。
        '*   1 〜 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts table indexes 1 to 10 and normalizes them. Both failure paths return False
            ' directly, ignoring NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* ObjectIdentifier - オブジェクトインスタンス番号を取得します。
        ' 入力値
        '   0 - 4194302   ... 任意のインスタンス番号
        '***************************************
        Public Shared Function TryParseObjectIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302. Unlike the Index check above, failures here return the
            ' NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ObjectIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 4194302 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* ネットワークタイプがBACnetの通知クラスレコード
        '*
        '***************************************
        ' PriorityOffNormal - 異常状態への遷移重要度を取得します。
        '    0 - 255
        '***************************************
        Public Shared Function TryParsePriorityOffNormal(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 255, the span of one byte. "255" passes, and "256" fails with
            ' MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "PriorityOffNormal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 255 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 255)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' PriorityNormal - 正常状態への遷移重要度を取得します。
        '    0 - 255
        '***************************************
        Public Shared Function TryParsePriorityNormal(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts the same 0 to 255 range as PriorityOffNormal, and "007" is stored as "7".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "PriorityNormal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 255 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 255)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' PriorityFault - 故障状態への遷移重要度を取得します。
        '    0 - 255
        '***************************************
        Public Shared Function TryParsePriorityFault(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts the same 0 to 255 range and normalization as the other two priority fields.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "PriorityFault"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 255 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 255)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' AckRequiredOffNormal - 異常時にアラームをACKする設定を取得します。
        '    0 
        '***************************************
        Public Shared Function TryParseAckRequiredOffNormal(ByVal value As String, ByRef result As String) As Boolean
            ' Only 0 is accepted, because the test rejects any value above or below zero. "1"
            ' fails with MSG32200002, and "00" passes and is stored as "0".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "AckRequiredOffNormal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' AckRequiredNormal - 正常時にアラームをACKする設定を取得します。
        '    0 
        '***************************************
        Public Shared Function TryParseAckRequiredNormal(ByVal value As String, ByRef result As String) As Boolean
            ' Only 0 is accepted, as in TryParseAckRequiredOffNormal.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "AckRequiredNormal"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' AckRequiredFault - 故障時にアラームをACKする設定を取得します。
        '    0 
        '***************************************
        Public Shared Function TryParseAckRequiredFault(ByVal value As String, ByRef result As String) As Boolean
            ' Only 0 is accepted. Non-numeric text reports MSG12000001, and any nonzero integer
            ' reports MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "AckRequiredFault"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 0 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class
    '***************************************
    '* Class See NotificationClassList
    ' //とモニユニで名称がぶれている
    '*   0-254,255
    '***************************************
    ' NotificationClassRecord
    Public Class NotificationClassRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "NotificationClassRecord "

        '***************************************
        '* NetworkNo - 通知対象のネットワーク番号を取得します。
        '*   0 - 65535
        '***************************************
        Public Shared Function TryParseNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network numbers 0 to 65535. Both failure paths return False regardless of
            ' NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* DeviceIdentifier - 通知先デバイスのインスタンス番号を取得します。
        '*   0 〜 4194302,  4194304, 4194305
        '***************************************
        Public Shared Function TryParseDeviceIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 plus the two special IDs Def.BROADCAST_DEVICEID and
            ' Def.BBMD_DEVICEID, whose values come from Def. Every failure returns False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If

            ' The Case < 0, > 4194302 arm selects only out-of-range numbers. Inside it the two Def
            ' constants are exempted, so a value equal to either is accepted and normalized, while
            ' any other out-of-range value fails. In-range values skip the Select.
            Select Case parseValue
                Case < 0, > 4194302
                    If parseValue <> Def.BROADCAST_DEVICEID AndAlso parseValue <> Def.BBMD_DEVICEID Then
                        ' String.Format fills {0} and {1} with the Def constants, so the message
                        ' lists the current special IDs after the main range.
                        Call CheckValue.SetErrorMessage(String.Format(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302, {0}, {1})", Def.BROADCAST_DEVICEID.ToString, Def.BBMD_DEVICEID.ToString), value, element, "MSG32200002")
                        Return False
                    End If
            End Select
            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* ProcessIdentifier - プロセス識別情報を取得します。
        '*   0 - 4294967295
        '***************************************
        Public Shared Function TryParseProcessIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Uses Long because the upper bound 4294967295 exceeds the Integer range. "4294967295"
            ' passes and "4294967296" fails the range test. A 20-digit number overflows Long and
            ' fails the parse with MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ProcessIdentifier"

            Dim parseValue As Long = 0
            result = value
            If Long.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 4294967295 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4294967295)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* 通知メッセージの種類を取得します。
        '*   CONFIRMED または UNCONFIRMED
        '***************************************
        Public Shared Function TryParseType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "CONFIRMED" or "UNCONFIRMED". Other text records MSG12000001 and
            ' returns the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Type"

            result = value
            Select Case value
                Case "CONFIRMED", _
                     "UNCONFIRMED"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
    End Class

    '***************************************
    ' SubscribeCOVList
    Public Class SubscribeCOVList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "SubscribeCOVList "

        '***************************************
        '* Index - 通知クラステーブルのインデックスを取得します。
        '*   1 〜 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 10, normalized. Both failure paths return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        'COV No.
        Public Shared Function TryParseCOVNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts COV numbers 1 to 10. Blank text fails the parse with MSG12000001, unlike
            ' ObjectRecord.TryParseCOVNo, which treats blank as unset.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "COVNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class
    '***************************************
    '* Class See SubscribeCovList
    '*   0-4194302,4194304, 4194305
    '***************************************
    Public Class SubscribeCOVRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "SubscribeCOVRecord "

        '***************************************
        '* NetworkNo - 通知対象のネットワーク番号を取得します。
        '*   0 - 65535
        '***************************************
        Public Shared Function TryParseNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network numbers 0 to 65535, with failures returning False as in
            ' NotificationClassRecord.TryParseNetworkNo.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* DeviceIdentifier - 通知先デバイスのインスタンス番号を取得します。
        '*   0 - 4194302,4194304, 4194305
        '***************************************
        Public Shared Function TryParseDeviceIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 or either Def special ID, using the same exemption inside the
            ' out-of-range Case arm as NotificationClassRecord.TryParseDeviceIdentifier.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If

            ' Numbers from 0 to 4194302 match no Case and go straight to normalization. Only
            ' values outside that range are compared with the two Def constants.
            Select Case parseValue
                Case < 0, > 4194302
                    If parseValue <> Def.BROADCAST_DEVICEID AndAlso parseValue <> Def.BBMD_DEVICEID Then
                        Call CheckValue.SetErrorMessage(String.Format(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302, {0}, {1})", Def.BROADCAST_DEVICEID.ToString, Def.BBMD_DEVICEID.ToString), value, element, "MSG32200002")
                        Return False
                    End If
            End Select

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* ProcessIdentifier - プロセス識別情報を取得します。
        '*   0 - 4294967295
        '***************************************
        Public Shared Function TryParseProcessIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Long parsing with the 0 to 4294967295 bound. Unlike the ID and network checks in
            ' this class, failures here return the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ProcessIdentifier"

            Dim parseValue As Long = 0
            result = value
            If Long.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 4294967295 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4294967295)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* 通知メッセージの種類を取得します。
        '***************************************
        Public Shared Function TryParseType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "CONFIRMED" or "UNCONFIRMED", with the same rule as
            ' NotificationClassRecord.TryParseType.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Type"

            result = value
            Select Case value
                Case "CONFIRMED", _
                     "UNCONFIRMED"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
    End Class
    ' Class See TimeServerRecord
    Public Class TimeServerRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "TimeServerRecord "

        '***************************************
        '* TimeServerNetworkNo - タイムサーバーデバイスのネットワーク番号を取得します。
        '*   0 - 65535
        '***************************************
        Public Shared Function TryParseTimeServerNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network numbers 0 to 65535 for the time server. Failures return False
            ' directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "TimeServerNetworkNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        ' TimeServerDeviceID - タイムサーバーデバイスID(インスタンス番号)を取得します。
        '    0 ～ 4194302
        '***************************************
        Public Shared Function TryParseTimeServerDeviceID(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 only. There is no exemption for the Def special IDs here, so
            ' any value outside that range fails.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "TimeServerDeviceID"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            ' The Case < 0, > 4194302 arm rejects outright. Compare the DeviceIdentifier checks
            ' elsewhere, which test the Def constants inside this arm first.
            Select Case parseValue
                Case < 0, > 4194302
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302)", value, element, "MSG32200002")
                    Return False
            End Select
            result = parseValue.ToString
            Return True

        End Function
    End Class
    '***************************************
    '* Class See RestartNotificationRecipient
    '*   0-4194302,4194304, 4194305
    '***************************************
    Public Class RestartNotificationRecipientRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "RestartNotificationRecipientRecord "

        '***************************************
        '* NetworkNo - 通知対象のネットワーク番号を取得します。
        '*   0 - 65535
        '***************************************
        Public Shared Function TryParseNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network numbers 0 to 65535 for restart notification. Failures return False
            ' directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* DeviceIdentifier - 通知先デバイスのインスタンス番号を取得します。
        '*   0 - 4194302,4194304, 4194305
        '***************************************
        Public Shared Function TryParseDeviceIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 or either Def special ID. Other out-of-range numbers fail with
            ' a message that lists both special values.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If

            Select Case parseValue
                Case < 0, > 4194302
                    If parseValue <> Def.BROADCAST_DEVICEID AndAlso parseValue <> Def.BBMD_DEVICEID Then
                        Call CheckValue.SetErrorMessage(String.Format(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302, {0}, {1})", Def.BROADCAST_DEVICEID.ToString, Def.BBMD_DEVICEID.ToString), value, element, "MSG32200002")
                        Return False
                    End If
            End Select

            result = parseValue.ToString
            Return True

        End Function
    End Class

    '***************************************
    ' マネージャー連携(ネットワークテーブル)
    ' 　PAC_IF011B-MBより追加
    '***************************************
    Public Class DeviceAddressList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "DeviceAddressList "

        '***************************************
        '* Index - ネットワークテーブルのインデックスを取得します。
        '*   1 〜 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network table indexes 1 to 10, normalized. Failures return False regardless
            ' of NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        ' NetworkNo - BACnetルーターに接続されているBACnet MS/TPのネットワークNo. (0 - 65535)
        '***************************************
        Public Shared Function TryParseNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts network numbers 0 to 65535. In this class failures return the NoErrorCheck
            ' flag, unlike the Index check above.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        ' NetworkType - ネットワークタイプ ("IP")
        '***************************************
        Public Shared Function TryParseNetworkType(ByVal value As String, ByRef result As String) As Boolean
            ' Only the text "IP" is accepted. The Case "IP" arm is empty but accepts, and
            ' everything else records MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkType"

            result = value
            Select Case value
                Case "IP" 'NetworkType IP
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        ' BACnetRouterAddress - BACnetルーターのIPアドレス
        '****************************************
        Public Shared Function TryParseBACnetRouterAddress(ByVal value As String, ByRef result As String) As Boolean
            ' An optional router address: blank input gives an empty result and True. Otherwise
            ' the text must parse as an IP address and is stored in the form IPAddress.ToString
            ' produces.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "BACnetRouterAddress"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            ' The blank test uses the trimmed text, but the parse below gets the original value.
            ' Whether surrounding spaces parse is therefore up to IPAddress.TryParse.
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                ' The parsed address is stored in canonical form, so an IPv6 address written in
                ' full, such as "2001:0db8:0:0:0:0:0:1", becomes "2001:db8::1".
                result = addressBytes.ToString
            Else
                result = String.Empty
            End If

            Return True
        End Function
        ' BACnetRouterPortNo -  BACnetルーターのポート番号 (0 - 65535)
        '***************************************
        Public Shared Function TryParseBACnetRouterPortNo(ByVal value As String, ByRef result As String) As Boolean
            ' An optional port: blank input gives an empty result. Otherwise the value must be an
            ' integer from 0 to 65535, normalized.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "BACnetRouterPortNo"

            Dim parseValue As Integer = 0
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 65535 < parseValue OrElse parseValue < 0 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If

                result = parseValue.ToString
            Else
                result = String.Empty
            End If

            Return True
        End Function
    End Class
    '***************************************
    ' Class See DeviceAddressList
    Public Class DeviceAddressRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "DeviceAddressRecord "

        '***************************************
        ' DeviceIdentifier - スレーブ属性アドレス (0～4194302, 4194304(0x400000):内部系機種コード値 or 4194305(0x400001):外部系機種コード値) 
        '***************************************
        Public Shared Function TryParseDeviceIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 to 4194302 or either Def special ID, and returns False on failure. The
            ' header describes the two special values as model code values.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceIdentifier"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If

            Select Case parseValue
                Case < 0, > 4194302
                    If parseValue <> Def.BROADCAST_DEVICEID AndAlso parseValue <> Def.BBMD_DEVICEID Then
                        Call CheckValue.SetErrorMessage(String.Format(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302, {0}, {1})", Def.BROADCAST_DEVICEID.ToString, Def.BBMD_DEVICEID.ToString), value, element, "MSG32200002")
                        Return False
                    End If
            End Select

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        ' DeviceAddress - スレーブ側のIPアドレス
        '****************************************
        Public Shared Function TryParseDeviceAddress(ByVal value As String, ByRef result As String) As Boolean
            ' An optional device address: blank gives an empty result. A parsable address is kept
            ' as typed rather than canonicalized, unlike TryParseBACnetRouterAddress.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceAddress"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                ' Storing value rather than addressBytes.ToString keeps the caller's spelling, so
                ' "2001:0db8::1" is not shortened to "2001:db8::1".
                result = value
            Else
                result = String.Empty
            End If

            Return True
        End Function
        ''' <summary>
        ''' Performs no address check. Non-blank text passes unchanged, and blank or whitespace-only
        ''' text becomes an empty result. The label and the address instance are never used.
        ''' </summary>
        Public Shared Function TryParseDeviceAddressSub(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceAddress"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            ' The If branch is empty on purpose: non-blank input keeps the raw value assigned
            ' above, and only the Else branch changes result.
            If False = String.Empty.Equals(value.Trim) Then
            Else
                result = String.Empty
            End If

            Return True
        End Function
        ' PortNo - スレーブ側のポート番号 (0 - 65535)
        '***************************************
        Public Shared Function TryParsePortNo(ByVal value As String, ByRef result As String) As Boolean
            ' An optional port: blank gives an empty result. Otherwise the value must be from 0 to
            ' 65535 and is normalized, and failures return the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "PortNo"

            Dim parseValue As Integer = 0
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 65535 < parseValue OrElse parseValue < 0 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If
                result = parseValue.ToString
            Else
                result = String.Empty
            End If

            Return True
        End Function
    End Class

    '***************************************
    '* Class See InterlockList
    '*
    '***************************************

    Public Class InterlockListElement

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "InterlockList "

        '***************************************
        '* Index: インターロックのインデックスを取得します。
        '* 
        '*   任意の数字
        '*   （１～３）
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts the integers 0 to 3: values outside 1 to 3 are rejected unless they are 0.
            ' Failures return False and carry the label "InterlockList Ec".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Ec"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            ' The nested If is what admits 0. A value of 4 fails both conditions and reaches the
            ' message, while 0 skips it.
            If 3 < parseValue OrElse parseValue < 1 Then
                If parseValue <> 0 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 10)", value, element, "MSG32200002")
                    Return False
                End If
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    '***************************************
    '* Class See Interlocklist
    '*   C1 ... BaseAddress Ex 1,26/51 or 51,76
    '*   C2 ... BaseAddress Ex 1,26/51 or 51,76     
    '*
    '***************************************
    Public Class InterlockRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "InterlockRecord "

        '***************************************
        '* Address: アドレスを取得します。
        '* 
        '*   任意の数字
        '* 25まで
        '***************************************
        Public Shared Function TryParseAddress(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts integers 1 to 50 and normalizes them. Both failure paths return False
            ' directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Address"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            ' This comparison sets the accepted range, 1 to 50. The message on the next line
            ' carries its own range text.
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 25)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Model: モデルを取得します。
        '*
        '***************************************
        Public Shared Function TryParseModel(ByVal value As String, ByRef result As String) As Boolean
            ' Any model text is accepted unchanged, and the function always returns True.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Model"

            result = value

            Return True
        End Function
        '***************************************
        '* BaseAddress: 最上流のアドレスを取得します。
        '* 
        '*  （１〜５０）
        '***************************************
        Public Shared Function TryParseBaseAddress(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 1 to 50 as the base address and normalizes it. Both failure paths return
            ' False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "BaseAddress"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 50)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
    End Class

    ' Class Record RefSystem エレメント
    Public Class RefSystemRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "RefSystemRecord "

        '***************************************
        '* ControlArea: OC⇒OCへの接続情報を取得します。
        '*
        '*(デバイスオブジェクト) 
        '***************************************
        Public Shared Function TryParseOcAddress(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 51 to 100 only, so addresses 1 to 50 are rejected for this field. "51"
            ' passes, and "50" fails with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "OcAddress"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 100 < parseValue OrElse parseValue < 51 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(51 - 100)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* Address: アドレスを取得します。
        '*
        '*   任意の数字
        '***************************************
        Public Shared Function TryParseAddress(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 1 to 100, which covers both the 1–50 span and the 51–100 span used by
            ' TryParseOcAddress.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Address"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 100 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 100)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* Model: モデルを取得します。
        '*
        '   IC, KIC, AIC, FU, OS, BC, BS, IU, TU
        '***************************************
        Public Shared Function TryParseModel(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts exactly one of the nine codes IC, KIC, AIC, FU, OS, BC, BS, IU and TU as
            ' spelled. Any other text returns the NoErrorCheck flag after recording MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Model"

            result = value
            Select Case value
                Case "IC", _
                     "KIC", _
                     "AIC", _
                     "FU", _
                     "OS", _
                     "BC", _
                     "BS", _
                     "IU", _
                     "TU"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
    End Class
    '***************************************
    ' SDカード経由出力カスタマイズ用クロックオペレーションモード追加 2015/09/09
    ' Class See Clock
    Public Class Clock
        ''' <summary>
        ''' The prefix for every Clock label, such as "Clock Year". The trailing space separates it
        ''' from the field name.
        ''' </summary>
        Private Const ELEMENTNAME As String = "Clock "

        '***************************************
        ' Year ⇒ 設定する西暦を取得します。                            
        '  1970 - 2068 指定年
        '***************************************
        Public Shared Function TryParseYear(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts years 1970 to 2068 and normalizes them. "1969" and "2069" fail with
            ' MSG32200002, and a two-digit year such as "24" fails the range test.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Year"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 2068 < parseValue OrElse parseValue < 1970 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1970 - 2068)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Month ⇒ 設定する月を取得します。
        '   1 - 12　１〜１２月
        '***************************************
        Public Shared Function TryParseMonth(ByVal value As String, ByRef result As String) As Boolean

            ' Accepts months 1 to 12. "0" and "13" fail the range test, and "012" is stored as
            ' "12".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Month"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 12 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 12)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Day ⇒ 設定する日を取得します。
        '   1 - 31  1〜31日
        '***************************************
        Public Shared Function TryParseDay(ByVal value As String, ByRef result As String) As Boolean

            ' Accepts days 1 to 31 without looking at the month. Each Clock field is validated on
            ' its own, so a day of 31 passes here for any month.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Day"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 31 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 31)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Hour ⇒ 設定する時を取得します。
        '   0 - 23 0〜23時
        '***************************************
        Public Shared Function TryParseHour(ByVal value As String, ByRef result As String) As Boolean

            ' Accepts hours 0 to 23 on a 24-hour scale, so "24" fails and "0" passes.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Hour"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 23 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 23)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Minute ⇒ 設定する分を取得します。
        '   0 - 59  0〜59分
        '***************************************
        Public Shared Function TryParseMinute(ByVal value As String, ByRef result As String) As Boolean

            ' Accepts minutes 0 to 59. "60" fails with MSG32200002, and "05" is stored as "5".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Minute"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 59 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 59)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Second ⇒ 設定する秒を取得します。
        '   0 - 59  0〜59秒
        '***************************************
        Public Shared Function TryParseSecond(ByVal value As String, ByRef result As String) As Boolean

            ' Accepts seconds 0 to 59, with the same normalization as the other Clock fields.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Second"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 59 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 59)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class

    '***************************************
    '* エレメント "SystemData"
    Public Class SystemData

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "SystemData "

        '***************************************
        '* Number: リファレンスNo.を取得します。
        '* ここから管理OC#1（100）まで181
        '* 管理OC#を超える場合は、存在しないリファレンスが存在します
        '***************************************
        Public Shared Function TryParseNumber(ByVal value As String, ByRef result As String) As Boolean
            ' A pass-through: the reference number is echoed unchanged and the function cannot
            ' fail.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* VersionDetail: 機種バージョンを取得します。
        '* 任意の数字
        '***************************************
        Public Shared Function TryParseVersionDetail(ByVal value As String, ByRef result As String) As Boolean
            ' Any version text is accepted unchanged, including empty text.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* VersionDb: DB更新日付 ID を取得します。
        '* 任意の数字     
        '***************************************
        Public Shared Function TryParseVersionDb(ByVal value As String, ByRef result As String) As Boolean
            ' Any DB version text is accepted unchanged. The function only clears the error state
            ' and echoes the input.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* System address IP 
        '* 任意文字(英数及び記号のみ)
        '***************************************
        Public Shared Function TryParseIPAdrsLan(ByVal value As String, ByRef result As String) As Boolean
            ' A required address: empty or unparsable text records MSG12000001. A parsed address
            ' is stored in the canonical form from IPAddress.ToString.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPAdrsLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            result = addressBytes.ToString

            Return True

        End Function
        ''' <summary>
        ''' A required mask that accepts any text IPAddress.TryParse accepts. The bit pattern of the
        ''' mask is not examined, and the stored text is canonicalized.
        ''' </summary>
        Public Shared Function TryParseSubnetMaskLan(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "SubnetMaskLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            result = addressBytes.ToString

            Return True

        End Function
        ''' <summary>
        ''' An optional gateway: blank or whitespace gives an empty result and True. Otherwise the
        ''' text must parse as an address and is canonicalized.
        ''' </summary>
        Public Shared Function TryParseGwLan(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "GwLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                result = addressBytes.ToString
            Else
                result = String.Empty
            End If

            Return True

        End Function
        ''' <summary>
        ''' The MAC address is echoed unchanged with no format check, so the function cannot fail.
        ''' </summary>
        Public Shared Function TryParseMacAddress(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        ''' <summary>
        ''' The second LAN's address follows the same rules as TryParseIPAdrsLan: required, parsed
        ''' and canonicalized.
        ''' </summary>
        Public Shared Function TryParseIPAdrsLan2(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPAdrsLan2"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            result = addressBytes.ToString

            Return True

        End Function
        ''' <summary>
        ''' The second LAN's mask follows the same rules as TryParseSubnetMaskLan: required and
        ''' parsed, with no check of the bit pattern.
        ''' </summary>
        Public Shared Function TryParseSubnetMaskLan2(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "SubnetMaskLan2"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            result = addressBytes.ToString

            Return True

        End Function
        ''' <summary>
        ''' The second LAN's gateway is optional like TryParseGwLan, and failures here carry the
        ''' label "SystemData GwLan".
        ''' </summary>
        Public Shared Function TryParseGwLan2(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "GwLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                result = addressBytes.ToString
            Else
                result = String.Empty
            End If

            Return True

        End Function
        ''' <summary>
        ''' The second LAN's MAC address is echoed unchanged with no check.
        ''' </summary>
        Public Shared Function TryParseMacAddress2(ByVal value As String, ByRef result As String) As Boolean
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* MNET address system MNET adrs
        '	0(単独), 201-250, (201-250のとき、機種の種類：TSはIF番号2桁目が1(TSＩＦの数字は2桁)、それ以外はIFの数字３桁目が1)
        '***************************************
        Public Shared Function TryParseMnetAdrs(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 or any integer from 201 to 250. Values from 1 to 200 and above 250 fail
            ' with MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "MnetAdrs"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            ' Case 0 and Case 201 To 250 have empty bodies and accept by matching. For example,
            ' 200 falls to Case Else, while 201 and 250 match the range arm.
            Select Case parseValue
                Case 0  '単独
                Case 201 To 250 '
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 , 201 - 250)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
            End Select

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* KA address system KA adrs
        '   201-250
        '***************************************
        Public Shared Function TryParseKaAdrs(ByVal value As String, ByRef result As String) As Boolean
            ' An optional address: blank gives an empty result. Otherwise the value must be from
            ' 201 to 250; unlike TryParseMnetAdrs, 0 is not accepted here.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "KaAdrs"

            Dim parseValue As Integer = 0
            result = value
            If False = String.Empty.Equals(value.Trim) Then

                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 250 < parseValue OrElse parseValue < 201 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(201 - 250)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If
                result = parseValue.ToString
            Else
                result = String.Empty
            End If

            Return True

        End Function
        '***************************************
        '* Prohibit system prohibit # change privilege of SC
        '	SC_ALL, RC_ONLY
        '***************************************
        Public Shared Function TryParseProhibit(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "SC_ALL" or "RC_ONLY". Other text records MSG12000001 and returns the
            ' NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Prohibit"

            result = value
            Select Case value
                Case "SC_ALL", _
                     "RC_ONLY"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* Temperature Unit tempUnit
        '	C, F
        '***************************************
        Public Shared Function TryParseTempUnit(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "C" or "F" as the temperature unit. Lowercase letters or words such as
            ' "Celsius" fail.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "TempUnit"

            result = value
            Select Case value
                Case "C", _
                     "F"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* Use Ec# use or not use
        '	NOT_USE, USE
        '***************************************
        Public Shared Function TryParseUseEc(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "NOT_USE" or "USE". result keeps the input unchanged on both success
            ' and failure.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "UseEc"

            result = value
            Select Case value
                Case "NOT_USE", _
                     "USE"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* System setting mode SettingMode
        '	OFF, ON
        '***************************************
        Public Shared Function TryParseSettingMode(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "OFF" or "ON" as spelled. Empty text fails with MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "SettingMode"

            result = value
            Select Case value
                Case "OFF", _
                     "ON"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* IPAddrs address IP#
        '* 任意文字(英数及び記号のみ)
        '***************************************
        Public Shared Function TryParseIPEc1(ByVal value As String, ByRef result As String) As Boolean
            ' An optional address: blank gives an empty result. Otherwise the text must parse as
            ' an address and is canonicalized. The label is "SystemData IPEc#".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPEc#"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                result = addressBytes.ToString
            Else
                result = String.Empty
            End If

            Return True

        End Function
        '***************************************
        '* MNet address system MnetAdrs#
        '	0(単独), 201-250, (201-250のとき、機種の種類：TSはIF番号2桁目が1(TSＩＦの数字は2桁)、それ以外はIFの数字３桁目が1)
        '***************************************
        Public Shared Function TryParseMnetAdrsEc1(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts 0 or 201 to 250, and blank input is also accepted. The label is "SystemData
            ' MnetAdrsEc#".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "MnetAdrsEc#"

            Dim parseValue As Integer = 0
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                Select Case parseValue
                    Case 0  '単独
                    Case 201 To 250 '
                    Case Else
                        Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 , 201 - 250)", value, element, "MSG32200002")
                        Return CheckValue.GetErrorReturn
                End Select
                result = parseValue.ToString
            Else
                ' For blank input parseValue is still its initial 0, so result becomes "0", not
                ' empty text. A blank field is therefore stored as 0.
                result = parseValue.ToString
                Return True
            End If

            Return True

        End Function
        '***************************************
        '* KA address system KA adrs#
        '   201-250
        '***************************************
        Public Shared Function TryParseKaAdrsEc1(ByVal value As String, ByRef result As String) As Boolean
            ' An optional address: blank gives an empty result. Otherwise the value must be from
            ' 201 to 250 and is normalized.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "KaAdrsEc#"

            Dim parseValue As Integer = 0
            result = value
            If False = String.Empty.Equals(value.Trim) Then

                If Integer.TryParse(value, parseValue) = False Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                If 250 < parseValue OrElse parseValue < 201 Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(201 - 250)", value, element, "MSG32200002")
                    Return CheckValue.GetErrorReturn
                End If
                result = parseValue.ToString
            Else
                ' Blank input yields an empty string here, unlike TryParseMnetAdrsEc1, which turns
                ' blank into "0".
                result = String.Empty
                Return True
            End If

            Return True

        End Function
        '***************************************
        '* Prohibit system prohibit # change privilege of SC
        '	SC_ALL, RC_ONLY
        '
        '***************************************
        Public Shared Function TryParseProhibitEc1(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "SC_ALL" or "RC_ONLY", with the same rule as TryParseProhibit but the
            ' label "SystemData ProhibitEc#".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ProhibitEc#"

            result = value
            Select Case value
                Case "SC_ALL", _
                     "RC_ONLY"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        ''***************************************
        '* System address external input system ExternalEc#
        '	WITHOUT, EMERGENCY, ONOFF, ALL
        '
        '***************************************
        Public Shared Function TryParseExternalEc1(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts exactly one of WITHOUT, EMERGENCY, ONOFF or ALL. Any other text records
            ' MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ExternalEc#"

            result = value
            Select Case value
                Case "WITHOUT", _
                     "EMERGENCY", _
                     "ONOFF", _
                     "ALL"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* VersionEc#
        '* 任意の数字 version
        '***************************************
        Public Shared Function TryParseVersionEc1(ByVal value As String, ByRef result As String) As Boolean
            ' The version text is echoed unchanged with no check.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* VersionDbEc#
        '* 任意の数字 DB更新日付 ID  
        '***************************************
        Public Shared Function TryParseVersionDbEc1(ByVal value As String, ByRef result As String) As Boolean
            ' The DB version text is echoed unchanged with no check.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* TimeMaster (TCなどの管理機器が本機器のマスターになる)
        '	ALONE,MASTER
        '***************************************
        Public Shared Function TryParseTimeMaster(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "ALONE" or "MASTER". Other text returns the NoErrorCheck flag after
            ' recording MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "TimeMaster"

            result = value
            Select Case value
                Case "ALONE", _
                    "MASTER"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' OldTypeMode (PAC_IF原形機種への置き換えで必要になるモード)
        ' ON,OFF
        '***************************************
        Public Shared Function TryParseOldTypeMode(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "ON" or "OFF". result keeps the input unchanged.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "OldTypeMode"

            result = value
            Select Case value
                Case "ON", _
                    "OFF"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' IPVersion (BACnet通信に於けるIP種別)
        'IPV4,IPV6
        '***************************************
        Public Shared Function TryParseIPVersion(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "IPV4" or "IPV6" as spelled. "IPv4" with a lowercase v fails.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPVersion"

            result = value
            Select Case value
                Case "IPV4", _
                    "IPV6"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        ' Lan6GlobalAdrsMode (IPV6使用モード)
        'AUTO,MANUAL
        '***************************************
        Public Shared Function TryParseLan6Mode(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts only "AUTO" or "MANUAL". The label is "SystemData Lan6GlobalAdrsMode", not
            ' the function's name.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Lan6GlobalAdrsMode"

            result = value
            Select Case value
                Case "AUTO", _
                    "MANUAL"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* System address IPV6 引数無し
        '***************************************
        Public Shared Function TryParseIPv6AdrsLan(ByVal value As String, ByRef result As String) As Boolean
            ' An address that may be blank. Non-blank text must parse as an IP address.
            ' IPAddress.TryParse accepts either address family, so the family is not checked here.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPv6AdrsLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            ' NGFlg stays False for blank input, so blank passes. Only non-blank text that fails
            ' to parse sets it.
            Dim NGFlg As Boolean = False
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    NGFlg = True
                End If
            End If

            If NGFlg Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If

            ' On success result keeps the input as typed. For blank input that means the original
            ' whitespace, not an empty string.
            result = value
            Return True

        End Function
        '***************************************
        '* System address IPv6Multicast
        '***************************************
        Public Shared Function TryParseIPv6Malticast(ByVal value As String, ByRef result As String) As Boolean
            ' A required address: empty text fails, because IPAddress.TryParse rejects it. Parsed
            ' text is stored as typed, not canonicalized.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPv6Multicast"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            Dim NGFlg As Boolean = False
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                NGFlg = True
            End If

            If NGFlg Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If

            result = value
            Return True

        End Function
        '***************************************
        '* System address IPv6 Gw
        '***************************************
        Public Shared Function TryParseIPv6GwLan(ByVal value As String, ByRef result As String) As Boolean
            ' An optional gateway: blank gives an empty result. A parsable address is kept in the
            ' caller's spelling.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IPv6GwLan"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = String.Empty.Equals(value.Trim) Then
                If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
                End If
                result = value
            Else
                result = String.Empty
            End If

            Return True

        End Function
        '***************************************
        '* System address IPV6 網PrefixLen
        '	0 - 128 ... 数値 0～128
        '***************************************
        Public Shared Function TryParseLan6PrefixLen(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts prefix lengths 0 to 128, the bit length of an IPv6 address. "129" fails with
            ' MSG32200002.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Lan6PrefixLen"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 128 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 128)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class

    ''' <summary>
    ''' Pass-through parsers for error-report fields. Each clears the shared error state, copies the
    ''' input to result and returns True, so no error-info value is ever rejected.
    ''' </summary>
    Public Class ErrorInfo
        '***************************************
        '* Point: エラーを検出したElementのフィールド名を取得します。
        '***************************************
        Public Shared Function TryParsePoint(ByVal value As String, ByRef result As String) As Boolean
            ' The point text is echoed unchanged with no check.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* Code: エラーIDを取得します。
        '***************************************
        Public Shared Function TryParseCode(ByVal value As String, ByRef result As String) As Boolean
            ' The code text is echoed unchanged; it is not checked against the message IDs used in
            ' this class.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
        '***************************************
        '* Message: エラーメッセージを取得します。
        '***************************************
        Public Shared Function TryParseMessage(ByVal value As String, ByRef result As String) As Boolean
            ' The message text is echoed unchanged, including empty text.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
    End Class
    ' Class See APPSettings"
    Public Class AppSettings

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "AppSettings "

        '***************************************
        '* IP:PAC_IF11Bのipアドレス
        '***************************************
        Public Shared Function TryParseIP(ByVal value As String, ByRef result As String) As Boolean
            ' A required address: unparsable text records MSG12000001 and returns the NoErrorCheck
            ' flag. A valid address is stored in the form IPAddress.ToString produces.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "IP"

            Dim addressBytes As System.Net.IPAddress = New System.Net.IPAddress(&H0)
            result = value
            If False = System.Net.IPAddress.TryParse(value, addressBytes) Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            result = addressBytes.ToString
            Return True

        End Function
        '***************************************
        '* PortNo: PAC_IF11Bのポート番号を取得します。
        '   0 - 65535
        '***************************************
        Public Shared Function TryParsePortNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts ports 0 to 65535 and normalizes them. Failures return the NoErrorCheck flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "PortNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class

    ' LinkageBlockList要素
    Public Class LinkageBlockList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageBlockList "

        '***************************************
        '* Index - 連動ブロックＩＤを取得します。
        '*   1 <= index <= 50
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts block IDs 1 to 50 and normalizes them. Both failure paths return False
            ' directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                ' The range text is assembled from the literal 50, giving "(1 - 50)".
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 50.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* BlockName - 連動ブロック名を取得します。
        '*   任意の文字 (半角英数):
        '***************************************
        Public Shared Function TryParseBlockName(ByVal value As String, ByRef result As String) As Boolean
            ' Any block name is accepted unchanged. No character set is enforced in code.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function
    End Class

    ' LinkageBlockRecord要素
    Public Class LinkageBlockRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageBlockRecord "
        '***************************************
        '* Group - 機能選択情報を取得します。
        '*   1 - 50
        '***************************************
        Public Shared Function TryParseGroup(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts group numbers 1 to 50 and normalizes them. Failures return False regardless
            ' of NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Group"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 50.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
    End Class

    ' LinkageInputPointList要素
    Public Class LinkageInputPointList

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageInputPointList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 14
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 14, with the upper bound held in MAXValue so the test and the
            ' message agree. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"
            Dim MAXValue As Integer = 14

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If MAXValue < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & MAXValue.ToString + ")", value, element, "MSG32200002")
                Return False
            End If
            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* Type 情報種別を取得します。
        '*   "FireAlarm", "Linkage", "PowerFailure"
        ' //"FireAlarm" (0,64),
        ' //"Linkage" (254)
        ' //"PowerFailure" (255)
        '***************************************
        Public Shared Function TryParseType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "FireAlarm", "Linkage", "PowerFailure" or the empty string. Other text, such
            ' as "Fire", returns the NoErrorCheck flag after recording MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Type"
            result = value
            Select Case value
                Case "FireAlarm", "Linkage", "PowerFailure", ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* NetworkNo - 連動対象のネットワーク番号を取得します。
        '*   0 - 65535
        '***************************************
        Public Shared Function TryParseNetworkNo(ByVal value As String, ByRef result As String) As Boolean
            ' A network number that may be empty. Non-empty text must be an integer from 0 to
            ' 65535 and is normalized.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "NetworkNo"

            Dim parseValue As Integer = 0
            result = value
            ' Only a zero-length string counts as empty here. A single space goes on to
            ' Integer.TryParse, fails the parse and records MSG12000001.
            If value.Length = 0 Then
                Return True
            End If
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return CheckValue.GetErrorReturn
            End If
            If 65535 < parseValue OrElse parseValue < 0 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 65535)", value, element, "MSG32200002")
                Return CheckValue.GetErrorReturn
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* DeviceIdentifier - 比較対象のデバイスオブジェクトのインスタンス番号を取得します。
        '*   0 - 4194302 ... 任意のインスタンス番号
        '***************************************
        Public Shared Function TryParseDeviceIdentifier(ByVal value As String, ByRef result As String) As Boolean
            ' A device instance number that may be empty. Non-empty text must be from 0 to
            ' 4194302; there is no exemption for the Def special IDs, and failures return False.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "DeviceIdentifier"

            Dim parseValue As Integer = 0
            result = value
            ' Exactly empty text returns True with result already set to "" by the line above.
            ' Whitespace is not treated as empty.
            If value.Length = 0 Then
                Return True
            End If
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            Select Case parseValue
                Case < 0, > 4194302
                    Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(0 - 4194302)", value, element, "MSG32200002")
                    Return False
            End Select

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* ObjectType - 入力ポイントのオブジェクト種別を取得します。
        '* "BI" "BV" 以外はエラーとする
        '   "BI" or "BV"
        '***************************************
        Public Shared Function TryParseObjectType(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "BI", "BV" or the empty string, so a point without an object type passes.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ObjectType"
            result = value
            Select Case value
                Case "BI", "BV", ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function
        '***************************************
        '* Polarity - OFFNORMAL条件定義を取得します。
        '   変換はしない
        '***************************************
        Public Shared Function TryParsePolarity(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Normal", "Reverse" or the empty string. result is left equal to the input.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Polarity"

            result = value
            Select Case value
                Case "Normal", "Reverse", ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True

        End Function

    End Class
    ' FireAlarmAreaList要素
    Public Class FireAlarmAreaList

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 3
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 3 and normalizes them. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 3 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 3.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* AreaName - 制御エリア名を取得します。
        '*   任意の文字 (半角英数):
        '***************************************
        Public Shared Function TryParseAreaName(ByVal value As String, ByRef result As String) As Boolean
            ' Any area name is accepted unchanged, and the function always returns True.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function

    End Class
    ' FireAlarmAreaRecord要素
    Public Class FireAlarmAreaRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmAreaRecord "

        '***************************************
        '* ControlBlockNo - 連動ブロック番号を取得します。
        '* 1 - 50
        '***************************************
        Public Shared Function TryParseControlBlockNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts block numbers 1 to 50, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlBlockNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 50)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' FireAlarmControlList要素
    Public Class FireAlarmControlList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmControlList "

        '***************************************
        '* Index - 制御オブジェクトＩＤを取得します。
        '* 1 - 3
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts control indexes 1 to 3, normalized. Failures return False regardless of
            ' NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 3 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 3.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* StateObject - 書込み対象を取得します。
        '*　210100 - 210500 か空
        '***************************************
        Public Shared Function TryParseStateObject(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts one of the five fixed codes from 210100 to 210500 in steps of 100, or the
            ' empty string. Matching is on the text, so "210150" and " 210100" fail.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "StateObject"

            result = value
            Select Case value
                Case "210100",
                     "210200",
                     "210300",
                     "210400",
                     "210500",
                     ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        '* WriteValue - 書込値を取得します。
        ' Effectiveか空
        '***************************************
        Public Shared Function TryParseWriteValue(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Effective" or the empty string. Failures carry the label
            ' "FireAlarmControlList ControlStatus", not WriteValue.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlStatus"

            result = value
            Select Case value
                Case "Effective",
                     ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        '* Validity - 制御設定を取得します。
        '* Invalid、Validか空
        '***************************************
        Public Shared Function TryParseValidity(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Invalid", "Valid" or the empty string. Other text returns the NoErrorCheck
            ' flag.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Validity"

            result = value
            Select Case value
                Case "Invalid", "Valid", ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function

    End Class

    ' FireAlarmControlRecord要素
    Public Class FireAlarmControlRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmControlRecord "

        '***************************************
        '* LinkageInputPointNo - 連動入力ポイントを取得します。
        '* 1 - 14
        '***************************************
        Public Shared Function TryParseLinkageInputPointNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts input point numbers 1 to 14. MAXValue is declared after the parse here, but
            ' the test and the message use it the same way as in
            ' LinkageInputPointList.TryParseIndex.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "LinkageInputPointNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            Dim MAXValue As Integer = 14
            If MAXValue < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & MAXValue.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' FireAlarmControlAreaList要素
    Public Class FireAlarmControlAreaList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmControlAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 3
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 3, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 3 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 3.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class
    ' FireAlarmControlAreaRecord要素
    Public Class FireAlarmControlAreaRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "FireAlarmControlAreaRecord "

        '***************************************
        '* ControlAreaNo - 制御エリア番号を取得します。
        '  1 - 3
        '***************************************
        Public Shared Function TryParseControlAreaNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts area numbers 1 to 3, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlAreaNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 3 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 3.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' PowerfailureAreaList要素
    Public Class PowerFailureAreaList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 1
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' The range collapses to a single value: only 1 passes. "0" and "2" fail with
            ' MSG32200002, and "01" is stored as "1".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 1 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 1.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* AreaName - 制御エリア名を取得します。
        '*   任意の文字 (半角英数):
        '***************************************
        Public Shared Function TryParseAreaName(ByVal value As String, ByRef result As String) As Boolean
            ' Any area name is accepted unchanged.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function

    End Class
    ' PowerFailureAreaRecord要素
    Public Class PowerFailureAreaRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureAreaRecord "

        '***************************************
        '* ControlBlockNo - 連動ブロック番号を取得します。
        '* 1 - 50
        '***************************************
        Public Shared Function TryParseControlBlockNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts block numbers 1 to 50, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlBlockNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 50)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' PowerfailureControlList要素
    Public Class PowerFailureControlList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureControlList "

        '***************************************
        '* Index - 制御オブジェクトＩＤを取得します。
        '* 1 
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Only 1 is accepted as the control index, because the bounds on both sides are 1.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 1 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 1.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* StateObject - 書込み対象を取得します。
        '*　310100 - 310500 か空
        '***************************************
        Public Shared Function TryParseStateObject(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts one of the five fixed codes from 310100 to 310500 in steps of 100, or the
            ' empty string, compared as exact text.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "StateObject"

            result = value
            Select Case value
                Case "310100",
                     "310200",
                     "310300",
                     "310400",
                     "310500",
                     ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        '* WriteValue - 書込値を取得します。
        ' Off、NotControl か 空
        '***************************************
        Public Shared Function TryParseWriteValue(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Off", "NotControl" or the empty string. "On" is not in this list, though
            ' LinkageControlList.TryParseWriteValue accepts it.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlStatus"

            result = value
            Select Case value
                Case "Off",
                     "",
                     "NotControl"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        '* Validity - 制御設定を取得します。
        ' Invalid、Validか空
        '***************************************
        Public Shared Function TryParseValidity(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Invalid", "Valid" or the empty string, with the same rule as the fire alarm
            ' Validity check.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Validity"

            result = value
            Select Case value
                Case "Invalid",
                     "Valid",
                     ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function

    End Class

    ' PowerFailureControlRecord要素
    Public Class PowerFailureControlRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureControlRecord "

        '***************************************
        '* LinkageInputPointNo - 連動入力ポイントを取得します。
        '* 1 - 14
        '***************************************
        Public Shared Function TryParseLinkageInputPointNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts input point numbers 1 to 14, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "LinkageInputPointNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            Dim MAXValue As Integer = 14
            If MAXValue < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & MAXValue.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' PowerFailureControlAreaList要素
    Public Class PowerFailureControlAreaList

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureControlAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*  1 <= index <= 1
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Only 1 is accepted as the index. "1" passes and every other integer fails the range
            ' test.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 1 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 1.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' PowerFailureControlAreaRecord要素
    Public Class PowerFailureControlAreaRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "PowerFailureControlAreaRecord "

        '***************************************
        '* ControlAreaNo - 制御エリア番号を取得します。
        '   1
        '***************************************
        Public Shared Function TryParseControlAreaNo(ByVal value As String, ByRef result As String) As Boolean
            ' Only 1 is accepted as the area number. Non-numeric text fails the parse with
            ' MSG12000001.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlAreaNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 1 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 1.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' LinkageControlList要素
    Public Class LinkageControlList

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageControlList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 10, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 10.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True
        End Function
        '***************************************
        '* ProgramNo - プログラム番号を取得します。
        '*   1 <= index <= 10
        '***************************************
        Public Shared Function TryParseProgramNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts program numbers 1 to 10, normalized. Failures return False regardless of
            ' NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ProgramNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 10.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* WriteValue - 書込値を取得します。
        ' On、Off、NotControl か 空
        '***************************************
        Public Shared Function TryParseWriteValue(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "On", "Off", "NotControl" or the empty string. Any other text records
            ' MSG12000001 under the label "LinkageControlList WriteValue".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "WriteValue"

            result = value
            Select Case value
                Case "On",
                     "Off",
                     "",
                     "NotControl"
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function
        '***************************************
        '* Validity - 制御設定を取得します。
        ' Invalid、Validか空
        '***************************************
        Public Shared Function TryParseValidity(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts "Invalid", "Valid" or the empty string. result is left equal to the input.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Validity"

            result = value
            Select Case value
                Case "Invalid",
                     "Valid",
                     ""
                    Exit Select
                Case Else
                    Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                    Return CheckValue.GetErrorReturn
            End Select

            Return True
        End Function

    End Class
    ' LinkageControlRecord要素
    Public Class LinkageControlRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinakgeControlRecord "

        '***************************************
        '* LinkageInputPointNo - 連動入力ポイントを取得します。
        '* 1 - 14
        '***************************************
        Public Shared Function TryParseLinkageInputPointNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts input point numbers 1 to 14, normalized. Failures carry the label prefix
            ' "LinakgeControlRecord ".
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "LinkageInputPointNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            Dim MAXValue As Integer = 14
            If MAXValue < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & MAXValue.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' LinkageAreaList要素
    Public Class LinkageAreaList

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 10, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 10.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function
        '***************************************
        '* AreaName - 制御エリア名を取得します。
        '*   任意の文字 (半角英数):
        '***************************************
        Public Shared Function TryParseAreaName(ByVal value As String, ByRef result As String) As Boolean
            ' Any area name is accepted unchanged, and the function always returns True.
            Call CheckValue.ClearError()

            result = value
            Return True

        End Function

    End Class

    ' LinkageAreaRecord要素
    Public Class LinkageAreaRecord

        ' ElementName(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageAreaRecord "

        '***************************************
        '* ControlBlockNo - 連動ブロック番号を取得します。
        '* 1 - 50
        '***************************************
        Public Shared Function TryParseControlBlockNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts block numbers 1 to 50, normalized. Failures return False directly.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlBlockNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 50 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - 50)", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' LinkageControlAreaList要素
    Public Class LinkageControlAreaList

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageControlAreaList "

        '***************************************
        '* Index - インデックスを取得します。
        '*   1 <= index <= 10
        '***************************************
        Public Shared Function TryParseIndex(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts indexes 1 to 10, normalized. Failures return False regardless of
            ' NoErrorCheck.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "Index"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 10.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

    ' LinkageControlAreaRecord要素
    Public Class LinkageControlAreaRecord

        ' Element Name(パブリックフィールド)
        Private Const ELEMENTNAME As String = "LinkageControlAreaRecord "

        '***************************************
        '* ControlAreaNo - 制御エリア番号を取得します。
        '   1 - 10
        '***************************************
        Public Shared Function TryParseControlAreaNo(ByVal value As String, ByRef result As String) As Boolean
            ' Accepts area numbers 1 to 10, normalized. "10" passes, "11" fails with MSG32200002,
            ' and blank text fails the parse.
            Call CheckValue.ClearError()

            Dim element = ELEMENTNAME & "ControlAreaNo"

            Dim parseValue As Integer = 0
            result = value
            If Integer.TryParse(value, parseValue) = False Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG12000001, value, element, "MSG12000001")
                Return False
            End If
            If 10 < parseValue OrElse parseValue < 1 Then
                Call CheckValue.SetErrorMessage(My.Resources.MSG32200002 & vbNewLine & "(1 - " & 10.ToString + ")", value, element, "MSG32200002")
                Return False
            End If

            result = parseValue.ToString
            Return True

        End Function

    End Class

End Class
