Namespace demo_First
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ' Form이 Dispose 재정의되어 구성 요소 목록을 정리합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

    End Sub

    ' Windows Form 디자이너에 필요합니다.
    Friend WithEvents Button1 As System.Windows.Forms.Button

    ' 주의: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    ' Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    ' 코드 편집기를 사용하여 수정하지 마십시오.
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(48, 24)
        Me.Button1.Size = New System.Drawing.Size(144, 40)
        Me.Button1.Text = "Button1"
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(394, 303)
        Me.Controls.Add(Me.Button1)
        Me.Text = "Form1"

    End Sub

End Class
End Namespace
