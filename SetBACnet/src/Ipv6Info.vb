Imports System.Net.NetworkInformation

Public Class Ipv6Info

    Private mScopeID As UInt32
    Private mScopeIDInfo As String()
    '-----------------------------------------------------------------------
    '   日付    ：  170427
    '   機能    ：  IPv6接続できる(という)PCのインターフェイスIDを取得
    '-----------------------------------------------------------------------
    Public Function GetIpv6ScopeId() As UInt32
        ' val holds the index of the first interface found Up. val2 remembers the first filtered
        ' interface that is not Up, kept as a fallback.
        Dim val As UInt32 = 0
        Dim val2 As UInt32 = 0
        Dim objs() As NetworkInterface
        Try
            '全ネットワークインターフェースのIPプロパティからIPv6プロパティを参照

            objs = NetworkInterface.GetAllNetworkInterfaces()
            '複数のLAN-NICを接続していても物理NICとは限らないらしい
            For Each oNic As NetworkInterface In objs
                If oNic.Supports(NetworkInterfaceComponent.IPv6) _
                    AndAlso oNic.NetworkInterfaceType <> NetworkInterfaceType.Loopback _
                        AndAlso oNic.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then
                    Dim ipProp As IPInterfaceProperties = oNic.GetIPProperties
                    Dim ipv6Prop As IPv6InterfaceProperties = ipProp.GetIPv6Properties
                    If Nothing IsNot ipv6Prop Then
                        If (oNic.OperationalStatus = OperationalStatus.Up) Then
                            val = ipv6Prop.Index
                            Exit For
                        Else
                            If 0 = val2 Then
                                val2 = ipv6Prop.Index
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetIpv6ScopeId")
        End Try
        ' A loop result of 0 means no Up interface was found, so the fallback applies. For
        ' example, a down Ethernet interface with index 12 and no Up interface returns 12, and
        ' with no candidate at all the result is 0. After an exception the search stops and
        ' whatever was found so far is used.
        If Not 0 <> val Then
            val = val2
        End If
        mScopeID = val
        Return val
    End Function

    Public Function GetIpv6ScopeIdAll() As String()
        Dim ret As New List(Of String)
        Dim objs() As NetworkInterface
        Try
            objs = NetworkInterface.GetAllNetworkInterfaces()
            For Each oNic As NetworkInterface In objs
                If oNic.Supports(NetworkInterfaceComponent.IPv6) _
                    And Not (oNic.NetworkInterfaceType = NetworkInterfaceType.Loopback) _
                        AndAlso oNic.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then
                    Dim ipProp As IPInterfaceProperties = oNic.GetIPProperties()
                    Dim ipv6Prop As IPv6InterfaceProperties = ipProp.GetIPv6Properties
                    If Nothing IsNot ipv6Prop Then
                        ' Each entry reads like "7 : Ethernet : 接続状態=OK", where OK means the
                        ' interface is Up and NG means any other status; entries keep the order
                        ' GetAllNetworkInterfaces returns.
                        ret.Add(ipv6Prop.Index.ToString & " : " & oNic.Name & " : 接続状態=" & IIf(oNic.OperationalStatus = OperationalStatus.Up, "OK", "NG"))
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "GetIpv6ScopeIdAll")
        End Try
        ' The list built before any exception is still cached and returned.
        mScopeIDInfo = ret.ToArray
        Return ret.ToArray
    End Function

    Public Property ScopeID As UInt32
        Get
            Return mScopeID
        End Get
        Set(value As UInt32)
            mScopeID = value
        End Set
    End Property

    Public Property ScopeIDInfo As String()
        Get
            Return mScopeIDInfo
        End Get
        Set(value As String())
            mScopeIDInfo = value
        End Set
    End Property
End Class
