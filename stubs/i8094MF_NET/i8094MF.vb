' Stand-in for the i8094MF motion card and its .NET wrapper i8094MF_NET, which can't be had here.
' It simulates one card per card number, each with four axes X=1, Y=2, Z=4, U=8; an axis argument
' is a mask of them and a call applies to every axis in it. Moves run at the axis's speed V in
' pulses per second, with no ramp. Error codes: 1 card not open, 2 servo off, 4 speed V is 0 or
' above MAX_V. It prints a line when a card is opened or reset, a move starts or ends, or an error
' code is set.
Namespace i8094MF_NET
Public Class i8094MF

    Private Const YES As UShort = 1
    Private Const NO As UShort = 0

    Private Class Axis
        Public Name As String
        Public LP As Integer
        Public MaxV As UInteger
        Public V As UInteger
        Public ServoOn As Boolean
        Public ErrorCode As UShort
        Public Moving As Boolean
        Public MoveFrom As Integer
        Public MovePulses As Integer
        Public MoveClock As Diagnostics.Stopwatch

        ' The logic position now: between start and end while a move runs; the move ends here.
        Public Function Position(ByVal cardNo As UShort) As Integer
            If Moving Then
                Dim done As Long = CLng(Math.Floor(MoveClock.Elapsed.TotalSeconds * V))
                If done < Math.Abs(MovePulses) Then Return MoveFrom + Math.Sign(MovePulses) * CInt(done)
                Moving = False
                LP = MoveFrom + MovePulses
                Console.WriteLine("card {0} axis {1}: stopped at logic position {2}", cardNo, Name, LP)
            End If
            Return LP
        End Function

        Public Sub SetError(ByVal cardNo As UShort, ByVal code As UShort)
            ErrorCode = code
            Console.WriteLine("card {0} axis {1}: error code {2}", cardNo, Name, code)
        End Sub
    End Class

    Private Shared ReadOnly Cards As New Dictionary(Of UShort, Axis())

    Private Shared Function PowerUp() As Axis()
        Return New Axis() {New Axis With {.Name = "X"}, New Axis With {.Name = "Y"}, New Axis With {.Name = "Z"}, New Axis With {.Name = "U"}}
    End Function

    ' The axes of an open card that the mask names; none when the card is not open.
    Private Shared Function AxesOf(ByVal cardNo As UShort, ByVal axis As UShort) As List(Of Axis)
        Dim found As New List(Of Axis)
        Dim axes As Axis() = Nothing
        If Cards.TryGetValue(cardNo, axes) Then
            For bit As Integer = 0 To 3
                If (axis And (1 << bit)) <> 0 Then found.Add(axes(bit))
            Next
        End If
        Return found
    End Function

    Public Shared Sub i8094MF_REGISTRATION(ByVal cardNo As UShort, ByVal slot As UShort)
        If Cards.ContainsKey(cardNo) Then Return
        Cards(cardNo) = PowerUp()
        Console.WriteLine("card {0}: opened", cardNo)
    End Sub

    Public Shared Sub i8094MF_RESET_CARD(ByVal cardNo As UShort)
        If Not Cards.ContainsKey(cardNo) Then Return
        Cards(cardNo) = PowerUp()
        Console.WriteLine("card {0}: reset", cardNo)
    End Sub

    Public Shared Sub i8094MF_SET_PULSE_MODE(ByVal cardNo As UShort, ByVal axis As UShort, ByVal mode As UShort)
    End Sub

    Public Shared Sub i8094MF_SET_ALARM(ByVal cardNo As UShort, ByVal axis As UShort, ByVal mode As UShort, ByVal level As UShort)
    End Sub

    Public Shared Sub i8094MF_SET_ENCODER(ByVal cardNo As UShort, ByVal axis As UShort, ByVal mode As UShort, ByVal division As UShort, ByVal zLevel As UShort)
    End Sub

    Public Shared Sub i8094MF_EXD_DISABLE(ByVal cardNo As UShort, ByVal axis As UShort)
    End Sub

    Public Shared Sub i8094MF_SET_A(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As UInteger)
    End Sub

    Public Shared Sub i8094MF_NORMAL_SPEED(ByVal cardNo As UShort, ByVal axis As UShort, ByVal mode As UShort)
    End Sub

    Public Shared Sub i8094MF_SET_SV(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As UInteger)
    End Sub

    Public Shared Sub i8094MF_SET_AO(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As Short)
    End Sub

    Public Shared Sub i8094MF_SET_MAX_V(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As UInteger)
        AxesOf(cardNo, axis).ForEach(Sub(a) a.MaxV = data)
    End Sub

    Public Shared Sub i8094MF_SET_V(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As UInteger)
        AxesOf(cardNo, axis).ForEach(Sub(a) a.V = data)
    End Sub

    Public Shared Sub i8094MF_SET_LP(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As Integer)
        AxesOf(cardNo, axis).ForEach(Sub(a) a.LP = data)
    End Sub

    Public Shared Sub i8094MF_SET_EP(ByVal cardNo As UShort, ByVal axis As UShort, ByVal data As Integer)
    End Sub

    Public Shared Sub i8094MF_SERVO_ON(ByVal cardNo As UShort, ByVal axis As UShort)
        AxesOf(cardNo, axis).ForEach(Sub(a) a.ServoOn = True)
    End Sub

    Public Shared Sub i8094MF_FIXED_MOVE(ByVal cardNo As UShort, ByVal axis As UShort, ByVal pulses As Integer)
        For Each a As Axis In AxesOf(cardNo, axis)
            If a.ErrorCode = 0 AndAlso Not a.ServoOn Then a.SetError(cardNo, 2)
            If a.ErrorCode = 0 AndAlso (a.V = 0 OrElse a.V > a.MaxV) Then a.SetError(cardNo, 4)
            If a.ErrorCode = 0 Then
                a.MoveFrom = a.Position(cardNo)
                a.MovePulses = pulses
                a.MoveClock = Diagnostics.Stopwatch.StartNew()
                a.Moving = True
                Console.WriteLine("card {0} axis {1}: move of {2} pulses from logic position {3}", cardNo, a.Name, pulses, a.MoveFrom)
            End If
        Next
    End Sub

    Public Shared Function i8094MF_STOP_WAIT(ByVal cardNo As UShort, ByVal axis As UShort) As UShort
        For Each a As Axis In AxesOf(cardNo, axis)
            a.Position(cardNo)
            If a.Moving Then Return NO
        Next
        Return YES
    End Function

    Public Shared Function i8094MF_GET_LP(ByVal cardNo As UShort, ByVal axis As UShort) As Integer
        For Each a As Axis In AxesOf(cardNo, axis)
            Return a.Position(cardNo)
        Next
        Return 0
    End Function

    Public Shared Function i8094MF_GET_ERROR(ByVal cardNo As UShort) As UShort
        If Not Cards.ContainsKey(cardNo) Then Return YES
        For Each a As Axis In Cards(cardNo)
            If a.ErrorCode <> 0 Then Return YES
        Next
        Return NO
    End Function

    Public Shared Function i8094MF_GET_ERROR_CODE(ByVal cardNo As UShort, ByVal axis As UShort) As UShort
        If Not Cards.ContainsKey(cardNo) Then Return 1
        Dim code As UShort = 0
        For Each a As Axis In AxesOf(cardNo, axis)
            code = code Or a.ErrorCode
        Next
        Return code
    End Function

End Class
End Namespace
