''' <summary>
''' On load, sends instrument command strings to address 11 through Gwrite, reads each reply with
''' Gread, and shows it in a message box: first a DC voltage reading, then a resistance reading. A
''' nonzero Gwrite return, or a reply starting with a line feed (character 10), shows an error box
''' and exits, skipping the remaining steps and leaving the form open.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim address As Integer
        Dim rtn As Integer
        Dim retstr As String

        ' Instrument address used by every write and read.
        address = 11
        rtn = Gwrite(address, "CONF:VOLT:DC")
        ' Any nonzero return counts as a failure, so the query is never sent.
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        rtn = Gwrite(address, "MEAS:VOLT:DC?")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        ' This reply is the answer to the preceding query command.
        retstr = Gread(address)

        '10: is new line, the machine has already connected normally 
        If Asc(retstr(0)) = 10 Then
            MsgBox("something Wrong!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        Else
            MsgBox("Measured result is: " & retstr, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
        End If

        address = 11
        ' The second measurement repeats the same write, write, read sequence.
        rtn = Gwrite(address, "CONF:RESistance")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        rtn = Gwrite(address, "MEAS:RESistance?")
        If rtn <> 0 Then
            MsgBox("Error Found!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        End If

        retstr = Gread(address)

        '10: is new line, the machine has already connected normally
        If Asc(retstr(0)) = 10 Then
            MsgBox("something Wrong!" & vbNewLine, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
            Exit Sub
        Else
            MsgBox("Measured result is: " & retstr, MsgBoxStyle.OkOnly, "Sample Instruments Inc - USB devices")
        End If

        ' Reached only when all four writes and both reads have passed their checks.
        Me.Close()
    End Sub
End Class
