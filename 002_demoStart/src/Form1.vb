' Drives a four-axis motion card through the i8094MF library from a Windows form, with one button
' per step. Button1 registers the card once, Button2 resets it and configures all four axes,
' Button3 reports per-axis error codes, and Button4 runs a fixed move on X while showing its
' position. Every call passes the shared cardNo, and Driver_Open records whether registration has
' already happened.
Imports i8094MF_NET.i8094MF
Public Class Form1
    ''' <summary>
    ''' Axis values are bit flags, one bit per axis, and a combination is their sum, so XZ is 1 + 4
    ''' = 5 and XYZU is 1 + 2 + 4 + 8 = 15.
    ''' </summary>
    Public AXIS_X As UInt16 = Convert.ToUInt16(1) '定義 X 軸
    Public AXIS_Y As UInt16 = Convert.ToUInt16(2) '定義 Y 軸
    Public AXIS_Z As UInt16 = Convert.ToUInt16(4) '定義 Z 軸
    Public AXIS_U As UInt16 = Convert.ToUInt16(8) '定義 U 軸
    Public AXIS_XY As UInt16 = Convert.ToUInt16(3) '定義 XY 軸
    Public AXIS_XZ As UInt16 = Convert.ToUInt16(5) '定義 XZ 軸
    Public AXIS_XU As UInt16 = Convert.ToUInt16(9) '定義 XU 軸
    Public AXIS_YZ As UInt16 = Convert.ToUInt16(6) '定義 YZ 軸
    Public AXIS_YU As UInt16 = Convert.ToUInt16(10) '定義 YU 軸
    Public AXIS_ZU As UInt16 = Convert.ToUInt16(12) '定義 ZU 軸
    Public AXIS_XYZ As UInt16 = Convert.ToUInt16(7) '定義 XYZ 軸
    Public AXIS_XYU As UInt16 = Convert.ToUInt16(11) '定義 XYU 軸
    Public AXIS_XZU As UInt16 = Convert.ToUInt16(13) '定義 XZU 軸
    Public AXIS_YZU As UInt16 = Convert.ToUInt16(14) '定義 YZU 軸
    Public AXIS_XYZU As UInt16 = Convert.ToUInt16(15) '定義 XYZU 軸

    Public Const YES As Integer = 1
    Public Const NO As Integer = 0

    Dim Driver_Open As Boolean
    Dim cardNo As Byte

    Public Sub New()
        MyBase.New()

        '此為 Windows Form 設計工具所需的呼叫。
        InitializeComponent()

    End Sub

    Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This stops a second click from registering the card again.
        If Driver_Open = True Then Return
        i8094MF_REGISTRATION(cardNo, 1)
        Driver_Open = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        i8094MF_RESET_CARD(cardNo)
        ' Passing AXIS_XYZU applies each setting to all four axes in one call.
        i8094MF_SET_PULSE_MODE(cardNo, AXIS_XYZU, 2)
        i8094MF_SET_ALARM(cardNo, AXIS_XYZU, 0, 0)
        i8094MF_SET_ENCODER(cardNo, AXIS_XYZU, 0, 0, 0)
        i8094MF_SET_MAX_V(cardNo, AXIS_XYZU, 16000)
        i8094MF_EXD_DISABLE(cardNo, AXIS_XYZU)
        i8094MF_SET_LP(cardNo, AXIS_XYZU, 0)
        i8094MF_SET_EP(cardNo, AXIS_XYZU, 0)
        i8094MF_SET_A(cardNo, AXIS_XYZU, 1000)
        i8094MF_SERVO_ON(cardNo, AXIS_XYZU)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim result As Long
        Dim RtnStr As String
        result = i8094MF_GET_ERROR(cardNo)
        ' Per-axis codes are read only when the card reports an error.
        If (result = YES) Then
            result = i8094MF_GET_ERROR_CODE(cardNo, AXIS_X)
            RtnStr = "Xerr:" & result & "  "
            result = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Y)
            RtnStr = RtnStr & "Yerr:" & result & "  "
            result = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Z)
            RtnStr = RtnStr & "Zerr:" & result & "  "
            result = i8094MF_GET_ERROR_CODE(cardNo, AXIS_U)
            RtnStr = RtnStr & "Uerr:" & result & "  "
            TextBox3.Text = RtnStr
        Else
            TextBox3.Text = "No Error"
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim AXIS As UInt16

        AXIS = AXIS_X
        TextBox1.Text = i8094MF_GET_LP(cardNo, AXIS_X)
        i8094MF_SET_MAX_V(cardNo, AXIS, 20000)
        i8094MF_NORMAL_SPEED(cardNo, AXIS, 0)
        i8094MF_SET_V(cardNo, AXIS, 20000)
        i8094MF_SET_A(cardNo, AXIS, 100000)
        i8094MF_SET_SV(cardNo, AXIS, 10)
        i8094MF_SET_AO(cardNo, AXIS, 0)
        i8094MF_FIXED_MOVE(cardNo, AXIS, 10000)

        ' DoEvents inside the loop still handles clicks, so the button is disabled to stop a
        ' second click from starting a nested move and loop.
        Button4.Enabled = False
        ' The loop polls until the library reports the axis stopped and refreshes the position on
        ' each pass, and Sleep(1) yields the CPU between polls.
        While i8094MF_STOP_WAIT(cardNo, AXIS) = NO
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            TextBox2.Text = i8094MF_GET_LP(cardNo, AXIS_X)
        End While
        Button4.Enabled = True

        TextBox2.Text = i8094MF_GET_LP(cardNo, AXIS)
    End Sub
End Class
