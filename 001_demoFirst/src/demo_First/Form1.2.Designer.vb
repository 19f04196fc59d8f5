Namespace demo_First
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button1.Location = New System.Drawing.Point(48, 24)
        Me.Button1.Size = New System.Drawing.Size(144, 40)
        Me.Button1.Text = "Button1"
        Me.ClientSize = New System.Drawing.Size(394, 303)
        Me.Controls.Add(Me.Button1)
        Me.Text = "Form1"
    End Sub

End Class
End Namespace
