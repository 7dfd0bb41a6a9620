''' <summary>
''' Reads the running operating system's platform and version once, from Environment.OSVersion when
''' the instance is created. It reports them as raw numbers, as a small code for three Windows
''' releases, or as a display name. Both classifying methods match the platform first, then the
''' major version, then the minor version. Any combination that is not listed falls through to the
''' default, which is 0 or an empty string.
''' </summary>
Public Class OSInfo
    'OSの情報
    Private osval As OperatingSystem = System.Environment.OSVersion


    Public Sub New()

    End Sub


    '///<summary>
    '///メジャーバージョン番号。
    '///</summary>
    Public ReadOnly Property Major As Integer
        Get
            Return osval.Version.Major
        End Get
    End Property

    '///<summary>
    '///マイナーバージョン番号。
    '///</summary>
    Public ReadOnly Property Minor As Integer
        Get
            Return osval.Version.Minor
        End Get
    End Property

    '///<summary>
    '///プラットフォーム識別子。
    '///</summary>
    Public ReadOnly Property Platform As System.PlatformID
        Get
            Return osval.Platform
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 for Win32NT 5.1, 2 for 6.0 and 3 for 6.1. Everything else returns 0, including
    ''' later versions such as 6.2 or 10.0 and all non-NT platforms.
    ''' </summary>
    Public Function IsXPVistaWin7() As Integer
        Dim ret As Integer = 0
        Select Case osval.Platform
            Case PlatformID.Win32NT
                Select Case osval.Version.Major
                    Case 5
                        Select Case osval.Version.Minor
                            Case 1
                                ret = 1 'XP
                        End Select
                    Case 6
                        Select Case osval.Version.Minor
                            Case 0
                                ret = 2 'Vista
                            Case 1
                                ret = 3 'win7
                        End Select
                End Select
        End Select
        Return ret
    End Function


    ''' <summary>
    ''' Example: Win32NT 6.1 gives "Win7 or Server2008R2". Only the version number is checked, so
    ''' client and server releases that share a version get one combined name. Unlisted versions
    ''' return an empty string.
    ''' </summary>
    Public Function GetOSName() As String
        Dim ret As String = String.Empty
        Select Case osval.Platform
            Case PlatformID.Win32Windows
                'NT系OS以外ではサービスパック情報は取得できない
                If osval.Version.Major >= 4 Then
                    Select Case osval.Version.Minor
                        Case 0
                            ret = "Win95"
                        Case 10
                            ret = "Win98"
                        Case 90
                            ret = "WinMe"
                    End Select
                End If
            Case PlatformID.Win32NT
                Select Case osval.Version.Major
                    Case 3
                        Select Case osval.Version.Minor
                            Case 0
                                ret = "WinNT3"
                            Case 1
                                ret = "WinNT3.1"
                            Case 5
                                ret = "WinNT3.5"
                            Case 51
                                ret = "WinNT3.51"
                        End Select
                    Case 4
                        Select Case osval.Version.Minor
                            Case 0
                                ret = "WinNT4.0"
                        End Select
                    Case 5
                        Select Case osval.Version.Minor
                            Case 0
                                ret = "Win2000"
                            Case 1
                                ret = "WinXP"
                            Case 2
                                ret = "WinServer2003"
                        End Select
                    Case 6
                        Select Case osval.Version.Minor
                            Case 0
                                ret = "WinVista or Server2008"
                            Case 1
                                ret = "Win7 or Server2008R2"
                        End Select
                End Select
            ' Win32s and WinCE are named from the platform alone, without looking at the version.
            Case PlatformID.Win32S
                ret = "Win32s"
            Case PlatformID.WinCE
                ret = "WinCE"
        End Select
        Return ret
    End Function
End Class
