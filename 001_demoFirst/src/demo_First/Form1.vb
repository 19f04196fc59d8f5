Imports i8094MF_NET.i8094MF

Namespace demo_First
Public Class Form1

    Public Sub New()
        MyBase.New()

        '여기에 생성자에 대한 아주 간단한 코드 입력
        'InitializeComponent() 호출d 다음에 InitializeComponent()호출 이후에 모든 초기화 코드를 입력해야 합니다.

        InitializeComponent()

    End Sub

    '이 절차는 프로그램의 주 진입점입니다.
    Shared Sub Main()
        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' This is never assigned, so every call addresses card 0.
    ''' </summary>
    Dim cardNo As Short
    Dim Driver_Open As Boolean = False

    ''' <summary>
    ''' Each axis is one bit, and the combined values are ORs of these bits. For example, AXIS_YU =
    ''' 2 Or 8 = 10, and AXIS_XYZU = 15 addresses all four axes in one call.
    ''' </summary>
    Public AXIS_X As UInt16 = 1 '// 사용할 축 값을 설정할 변수 : bit 0
    Public AXIS_Y As UInt16 = 2 '// 사용할 축 값을 설정할 변수 : bit 1
    Public AXIS_Z As UInt16 = 4 '// 사용할 축 값을 설정할 변수 : bit 2
    Public AXIS_U As UInt16 = 8 '// 사용할 축 값을 설정할 변수 : bit 3
    Public AXIS_XY As UInt16 = 3 '// 사용할 축 값을 설정할 변수 : bit 0, 1
    Public AXIS_XZ As UInt16 = 5 '// 사용할 축 값을 설정할 변수 : bit 0, 2
    Public AXIS_XU As UInt16 = 9 '// 사용할 축 값을 설정할 변수 : bit 0, 3
    Public AXIS_YZ As UInt16 = 6 '// 사용할 축 값을 설정할 변수 : bit 1, 2
    Public AXIS_YU As UInt16 = 10 '// 사용할 축 값을 설정할 변수 : bit 1, 3
    Public AXIS_ZU As UInt16 = 12 '// 사용할 축 값을 설정할 변수 : bit 2, 3
    Public AXIS_XYZ As UInt16 = 7 '// 사용할 축 값을 설정할 변수 : bit 0, 1, 2
    Public AXIS_XYU As UInt16 = 11 '// 사용할 축 값을 설정할 변수 : bit 0, 1, 3
    Public AXIS_XZU As UInt16 = 13 '// 사용할 축 값을 설정할 변수 : bit 0, 2, 3
    Public AXIS_YZU As UInt16 = 14 '// 사용할 축 값을 설정할 변수 : bit 1, 2, 3
    Public AXIS_XYZU As UInt16 = 15 '// 사용할 축 값을 설정할 변수 : bit 0, 1, 2, 3

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Registration happens only on the first click. Later clicks still reset and reconfigure
        ' the card.
        If Driver_Open = False Then
            '// 카드를 초기화하는 부분 입니다.
            '// 카드의 갯수만큼 초기화 합니다.
            Call i8094MF_REGISTRATION(cardNo, &H1)

            Driver_Open = True
        End If

        Dim iAxis As UInt16
        Dim iLogicPosition As Int64

        ' This runs on every click, so every setting below is applied again after each reset.
        Call i8094MF_RESET_CARD(cardNo)

        '// 축의 펄스모드를 2로 설정
        Call i8094MF_SET_PULSE_MODE(cardNo, AXIS_XYZU, &H2)

        '// 알람레벨을 0로 설정
        Call i8094MF_SET_ALARM(cardNo, AXIS_XYZU, &H0, &H0)

        '// 엔코더 레벨  설정
        Call i8094MF_SET_ENCODER(cardNo, AXIS_XYZU, &H0, &H0, &H0)

        '// 최고속도 설정
        Call i8094MF_SET_MAX_V(cardNo, AXIS_XYZU, 16000)

        '// EXD 출력레벨을 비활성 설정 
        Call i8094MF_EXD_DISABLE(cardNo, AXIS_XYZU)

        '// 시스템 [+] 리미트 레벨 설정 
        Call i8094MF_SET_LP(cardNo, AXIS_XYZU, &H0)

        '// 시스템 [-] 리미트 레벨 설정 
        Call i8094MF_SET_EP(cardNo, AXIS_XYZU, &H0)

        '// 가속도 설정
        Call i8094MF_SET_A(cardNo, AXIS_XYZU, 1000)

        '// SERVO드라이브 ON/OFF 설정
        Call i8094MF_SERVO_ON(cardNo, AXIS_XYZU)

        '//======================================================================================
        '//  메일기능
        '//   1. 다른 축 제어 함수 실행 중 해당 축에 대한 제어 함수도 실행.
        '//      i8094MF_STOP_WAIT() 함수를 사용하여 구현할 수 있음.
        '//======================================================================================

        Dim iError As Int64 = 0
        iError = i8094MF_GET_ERROR(cardNo)
        ' Only a result of exactly 1 takes the error branch. Any other value starts the move.
        If (iError = 1) Then
            '//====================================================================
            '// 설정된 축에 대한 에러정보 조회. 
            '//====================================================================

            iError = i8094MF_GET_ERROR_CODE(cardNo, AXIS_X)
            iError = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Y)
            iError = i8094MF_GET_ERROR_CODE(cardNo, AXIS_Z)
            iError = i8094MF_GET_ERROR_CODE(cardNo, AXIS_U)

        Else
            iAxis = AXIS_X
            ' These calls override the shared settings for X only, raising maximum speed from
            ' 16000 to 20000 and acceleration from 1000 to 100000. Y, Z and U keep the values set
            ' above.
            Call i8094MF_SET_MAX_V(cardNo, iAxis, 20000)
            Call i8094MF_NORMAL_SPEED(cardNo, iAxis, &H0)

            '//=============================================================================
            '//  최하속도 설정
            '//=============================================================================
            Call i8094MF_SET_V(cardNo, iAxis, 20000)
            Call i8094MF_SET_A(cardNo, iAxis, 100000)
            Call i8094MF_SET_SV(cardNo, iAxis, 10)
            Call i8094MF_SET_AO(cardNo, iAxis, 0)


            Call i8094MF_FIXED_MOVE(cardNo, iAxis, 10000)
            ' Polls until the call returns non-zero. There is no timeout, so the click handler
            ' stays here as long as the axis reports 0. Sleep(1) keeps the loop from spinning at
            ' full CPU rate.
            Button1.Enabled = False
            While (i8094MF_STOP_WAIT(cardNo, iAxis) = 0)

                '// 메세지를 받을수 있을 때 까지 세타기법을 이용하여 대기  
                System.Windows.Forms.Application.DoEvents()
                System.Threading.Thread.Sleep(1)

            End While
            Button1.Enabled = True

            iLogicPosition = i8094MF_GET_LP(cardNo, iAxis)

        End If

    End Sub

End Class
End Namespace
