' Starts the program: a named mutex keeps a second copy of the same version from running, the
' thread culture is set, and the main form then runs its message loop on this thread. SetLocale
' has to run before MainForm is built, so the form is created under the chosen culture.
Imports System.Threading
Imports System.Windows.Forms
Imports System.Globalization

Public Class Startup
    Private Shared _mutex As Mutex

    <STAThread()>
    Public Shared Sub Main()

        ' The mutex name includes the assembly version, so copies of different versions can run
        ' side by side. The Shared field keeps the mutex referenced for the whole run.
        _mutex = New Mutex(False, "SetBACnet is AE-200 Settings Tool " & My.Application.Info.Version.ToString())

        ' WaitOne with a timeout of 0 returns at once. False means another process owns the mutex,
        ' so a warning is shown and Main returns without opening a form.
        If _mutex.WaitOne(0, False) = False Then
            MessageBox.Show(Def.AddMsgID("MSG60000001", 2) & My.Resources.MSG60000001 & _
                            String.Format(" {0} ", Def.APPNAME) & _
                            My.Resources.MSG60000002, Def.APPNAME, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' 言語設定
        Def.LocaleValue = 1033
        SetLocale(Def.LocaleValue)

        ' Start form
        Dim startForm As MainForm = New MainForm
        Application.Run(startForm)

    End Sub

    Private Shared Sub SetLocale(LangNo As Integer)

        ' Only 1041 gets its own culture, and every other value, including the 1033 set in Main,
        ' falls to English. If an assignment fails, it is ignored and the thread keeps its
        ' previous culture.
        Select Case LangNo
            Case 1041
                Dim langCulture As New CultureInfo(LangNo)      ' "jp"
                Try
                    Thread.CurrentThread.CurrentCulture = langCulture
                    Thread.CurrentThread.CurrentUICulture = langCulture
                Catch ex As Exception
                    ' no action
                End Try

            Case Else
                Dim langCulture As New CultureInfo(1033)      ' "en"
                Try
                    Thread.CurrentThread.CurrentCulture = langCulture
                    Thread.CurrentThread.CurrentUICulture = langCulture
                Catch ex As Exception
                    ' no action
                End Try

        End Select

    End Sub

End Class
