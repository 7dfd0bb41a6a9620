''' <summary>
''' Button that never draws the dotted focus rectangle.
''' </summary>
Public Class FlatButton

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' 四角い目印を表示しない
    ''' </summary>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            ' Focus itself still works; only its visual cue is suppressed.
            Return False
        End Get
    End Property
End Class
