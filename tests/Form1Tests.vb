Imports UGSimple_dll_VB

''' <summary>
''' Checks Form1 on scripted buses: Measured writes the bus, shows the form on Answering's thread,
''' checks whether Show left it disposed, and returns the message box texts.
''' </summary>
Public Class Form1Tests
    ''' <summary>Opens Form1 on the bus, checks whether it closed itself; returns the message boxes' texts.</summary>
    Private Shared Function Measured(closes As Boolean, ParamArray bus() As String) As List(Of String)
        Ui.Bus(bus)
        Return Answering(
            Sub()
                Dim form As New Form1
                form.Show()
                Assert.Equal(closes, form.IsDisposed)
                form.Dispose()
            End Sub)
    End Function

    <Fact>
    Sub ShowsVoltsThenOhmsThenCloses()
        Assert.Equal({"Measured result is: +1.5E+00", "Measured result is: +2.2E+03"},
                     Measured(True, "11 MEAS:VOLT:DC? +1.5E+00 meas:resistance? +2.2E+03"))
    End Sub

    <Fact>
    Sub StaysOpenWhenNothingAnswersOrTheReplyIsEmpty()
        Assert.Equal({"Error Found!" & vbNewLine}, Measured(False, "5"))
        ' Address 11 with nothing after it draws a different message than address 5 alone does.
        Assert.Equal({"something Wrong!" & vbNewLine}, Measured(False, "11"))
    End Sub
End Class
