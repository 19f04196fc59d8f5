Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '覆寫 Dispose 以清除元件清單。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(40, 24)
        Me.Label1.Size = New System.Drawing.Size(64, 24)
        Me.Label1.Text = "Step 1:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(40, 64)
        Me.Label2.Size = New System.Drawing.Size(64, 24)
        Me.Label2.Text = "Step 2:"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(40, 104)
        Me.Label3.Size = New System.Drawing.Size(64, 24)
        Me.Label3.Text = "Step 3:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(40, 184)
        Me.Label4.Size = New System.Drawing.Size(64, 24)
        Me.Label4.Text = "Step 4:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(120, 24)
        Me.Button1.Size = New System.Drawing.Size(128, 32)
        Me.Button1.Text = "Driver init"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(120, 64)
        Me.Button2.Size = New System.Drawing.Size(128, 32)
        Me.Button2.Text = "Config IO"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(120, 104)
        Me.Button3.Size = New System.Drawing.Size(128, 32)
        Me.Button3.Text = "Check ERROR"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(120, 176)
        Me.Button4.Size = New System.Drawing.Size(128, 32)
        Me.Button4.Text = "Move X axis"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(120, 144)
        Me.Label5.Size = New System.Drawing.Size(160, 24)
        Me.Label5.Text = "Start Logic Position"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(120, 216)
        Me.Label6.Size = New System.Drawing.Size(152, 24)
        Me.Label6.Text = "Now Logic Position"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(288, 136)
        Me.TextBox1.Size = New System.Drawing.Size(168, 22)
        Me.TextBox1.Text = "0"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(288, 216)
        Me.TextBox2.Size = New System.Drawing.Size(168, 22)
        Me.TextBox2.Text = "0"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(40, 272)
        Me.TextBox3.Size = New System.Drawing.Size(416, 22)
        Me.TextBox3.Text = ""
        '
        'Form1
        '
        Me.ClientSize = New System.Drawing.Size(482, 399)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Text = "Form1"

    End Sub

End Class
