' Drives one motion card from a button click. The first click registers the driver. Every click
' then resets the card and applies the same settings to all four axes. If the card reports no
' error state, it moves X a fixed distance and polls until X stops; otherwise it reads each axis's
' error code.
Imports i8094MF_NET.i8094MF
Namespace demo_First
Partial Public Class Form1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1())
    End Sub

    Dim cardNo As Short
    Dim Driver_Open As Boolean = False

    ''' <summary>
    ''' These are axis bit masks: X, Y, Z and U are the bits 1, 2, 4 and 8. Each combination is the
    ''' sum of its bits, so XZ is 1 + 4 = 5 and all four axes are 15.
    ''' </summary>
    Public AXIS_X As UInt16 = 1
    Public AXIS_Y As UInt16 = 2
    Public AXIS_Z As UInt16 = 4
    Public AXIS_U As UInt16 = 8
    Public AXIS_XY As UInt16 = 3
    Public AXIS_XZ As UInt16 = 5
    Public AXIS_XU As UInt16 = 9
    Public AXIS_YZ As UInt16 = 6
    Public AXIS_YU As UInt16 = 10
    Public AXIS_ZU As UInt16 = 12
    Public AXIS_XYZ As UInt16 = 7
    Public AXIS_XYU As UInt16 = 11
    Public AXIS_XZU As UInt16 = 13
    Public AXIS_YZU As UInt16 = 14
    Public AXIS_XYZU As UInt16 = 15

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim error_status As Long = 0
        Dim lp As Long

        ' Registration runs only on the first click, and later clicks only reset the card.
        If Driver_Open = False Then
            i8094MF_REGISTRATION(cardNo, 1)
            Driver_Open = True
        End If


        i8094MF_RESET_CARD(cardNo)
        i8094MF_SET_PULSE_MODE(cardNo, AXIS_XYZU, 2) ' < 设置脉冲模式
        i8094MF_SET_ALARM(cardNo, AXIS_XYZU, 0, 0) '设置ALARM信号
        i8094MF_SET_ENCODER(cardNo, AXIS_XYZU, 0, 0, 0) '设置Z信号
        i8094MF_SET_MAX_V(cardNo, AXIS_XYZU, 16000) '设置最大速度
        i8094MF_EXD_DISABLE(cardNo, AXIS_XYZU) '设置外部减速停止信号
        i8094MF_SET_LP(cardNo, AXIS_XYZU, 0) '清除坐标计数值
        i8094MF_SET_EP(cardNo, AXIS_XYZU, 0) '清除编码值
        i8094MF_SET_A(cardNo, AXIS_XYZU, 1000) '设置运动中的加速度速率
        i8094MF_SERVO_ON(cardNo, AXIS_XYZU) 'Servo ON

        '取Erro_Status 的状态
        error_status = i8094MF_GET_ERROR(cardNo)

        If error_status <> 1 Then

            ' These X settings override the all-axis values set above, raising the maximum speed
            ' from 16000 to 20000 and the acceleration from 1000 to 100000.
            i8094MF_SET_MAX_V(cardNo, AXIS_X, 20000) '设置最大速度
            i8094MF_NORMAL_SPEED(cardNo, AXIS_X, 0) '设置起始速度
            i8094MF_SET_V(cardNo, AXIS_X, 20000) '设置速度
            i8094MF_SET_A(cardNo, AXIS_X, 100000) '设置加速度
            i8094MF_SET_SV(cardNo, AXIS_X, 10)  '设置停止速度
            i8094MF_SET_AO(cardNo, AXIS_X, 0)  '设置停止时输出到DAC的值
            i8094MF_FIXED_MOVE(cardNo, AXIS_X, 10000)  '设置移动量,启动运动

            ' The button stays disabled while polling, because DoEvents could otherwise dispatch a
            ' second click into this handler during the move.
            Button1.Enabled = False
            While i8094MF_STOP_WAIT(cardNo, AXIS_X) = 0
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(1)
            End While
            Button1.Enabled = True
            lp = i8094MF_GET_LP(cardNo, AXIS_X)

        Else
            error_status = i8094MF_GET_ERROR_CODE(cardNo, AXIS_X)
            error_status = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Y)
            error_status = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Z)
            error_status = i8094MF_GET_ERROR_CODE(cardNo, AXIS_U)
        End If

    End Sub

End Class
End Namespace
