Imports System.Reflection

''' <summary>
''' Answers the program's message boxes (Mono's MessageBoxForm) while an action runs, and keeps their texts.
''' </summary>
Friend Module Ui
    Function Answer(ByVal result As DialogResult, ByVal act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                   If f.GetType.Name = "MessageBoxForm" AndAlso f.Visible Then
                                       texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = result
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
        End Try
        Return texts
    End Function

    Function Res(ByVal name As String) As String
        Return New Resources.ResourceManager("SetBACnet.Resources", GetType(SetBACnet.Def).Assembly).GetString(name)
    End Function

    Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function
End Module
