' The card stand-in keeps one shared state, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Button1 must leave X at logic position 10000 when the click returns, because GET_LP reports a
''' partial position while a move still runs.
''' </summary>
Public Class DemoFirstTests
    <Fact>
    Public Sub Button1MovesXBy10000()
        Using form As New demo_First.Form1()
            form.Show()
            form.Button1.PerformClick()
            ' Mask 1 selects the X axis and mask 2 selects Y, which must stay at 0.
            Assert.Equal(10000, i8094MF.i8094MF_GET_LP(0, 1))
            Assert.Equal(0, i8094MF.i8094MF_GET_LP(0, 2))
        End Using
    End Sub
End Class

Public Class DemoStartTests
    ''' <summary>
    ''' The caller owns the returned form and disposes of it in its Using block.
    ''' </summary>
    Private Shared Function Started() As demo_Start.Form1
        Dim form As New demo_Start.Form1()
        form.Show()
        form.Button1.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub CheckErrorAfterConfigShowsNoError()
        Using form As demo_Start.Form1 = Started()
            form.Button2.PerformClick()
            form.Button3.PerformClick()
            Assert.Equal("No Error", form.TextBox3.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MoveXShowsStartAndEndUntilConfigClearsThem()
        Using form As demo_Start.Form1 = Started()
            form.Button2.PerformClick()
            form.Button4.PerformClick()
            Assert.Equal({"0", "10000"}, {form.TextBox1.Text, form.TextBox2.Text})
            ' The second move starts where the first one ended, so it goes from 10000 to 20000.
            form.Button4.PerformClick()
            Assert.Equal({"10000", "20000"}, {form.TextBox1.Text, form.TextBox2.Text})
            form.Button2.PerformClick()
            form.Button4.PerformClick()
            Assert.Equal("0", form.TextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MoveWithServoOffLeavesXAndShowsErrorCode()
        Using form As demo_Start.Form1 = Started()
            ' A reset gives fresh axes with the servo off and V at 0. FIXED_MOVE checks the servo
            ' first, so X gets code 2, not 4, and never moves.
            i8094MF.i8094MF_RESET_CARD(0)
            form.Button4.PerformClick()
            Assert.Equal(0, i8094MF.i8094MF_GET_LP(0, 1))
            form.Button3.PerformClick()
            Assert.Equal("Xerr:2  Yerr:0  Zerr:0  Uerr:0  ", form.TextBox3.Text)
        End Using
    End Sub
End Class
