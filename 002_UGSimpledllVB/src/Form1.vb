Public Class Form1

    ''' <summary>
    ''' Runs both measurements during load; any failed step shows a message and leaves the form
    ''' open.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lined As Integer
        Dim rtn As Integer
        Dim retstr As String

        ' Instrument address used by every write; the reads pass 11 directly and must match.
        lined = 11
        rtn = Gwrite(lined, "CONF:VOLT:DC")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        ' The query makes the meter produce a reading, which Gread then collects.
        rtn = Gwrite(lined, "MEAS:VOLT:DC?")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        retstr = Gread(11)

        '10: is new line, the machine has already connected normally 
        If Asc(retstr(0)) = 10 Then
            MsgBox("something Wrong!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        Else
            MsgBox("Measured result is: " & retstr, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
        End If

        ' Resistance repeats the voltage sequence of configure, query and read.
        lined = 11
        rtn = Gwrite(lined, "CONF:RESistance")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        rtn = Gwrite(lined, "MEAS:RESistance?")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        retstr = Gread(11)

        '10: is new line, the machine has already connected normally
        If Asc(retstr(0)) = 10 Then
            MsgBox("something Wrong!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        Else
            MsgBox("Measured result is: " & retstr, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
        End If

        ' Closing the main form ends the application.
        Me.Close()
    End Sub
End Class
