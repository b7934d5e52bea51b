' Drives GPIB equipment from a form. find lists the attached addresses in up to five clickable
' labels, and the write and read buttons send a command to, or fetch data from, the address typed
' or picked in the address box. Every action first checks the firmware version through FWV, which
' ends the program's thread if the check fails. GfindVB, Gwrite, Gread and GetFWVersion do the
' device work, while this form validates input and logs coloured results to txtDataReceived.
' Labelinit must run before addrLabels is used, and the Load handler runs it before its first
' find.
Imports System.Math
Imports System.Globalization.CultureInfo
Public Class UG01
    ''' <summary>
    ''' Only updateTextBox reads from this port, appending whatever it has buffered.
    ''' </summary>
    Private WithEvents serialPort As New IO.Ports.SerialPort
    ''' <summary>
    ''' Matches the signature of updateTextBox: no arguments and no return value.
    ''' </summary>
    Delegate Sub myDelegate()
    Dim portn, portc As String
    Dim address As Integer
    Dim resultf As Integer = 0
    Dim synerrf As Integer = 0
    Dim result As String
    ''' <summary>
    ''' Holds the decoded find results. Index 0 is set to 1 and not read here, entries from index 1
    ''' hold addresses, and a -1 entry ends the list.
    ''' </summary>
    Dim addressList() As Integer
    ''' <summary>
    ''' Labelinit fills slots 1 to 5, and slot 0 stays Nothing.
    ''' </summary>
    Dim addrLabels(5) As Label
    Private Sub find()
        Dim shifted As Integer = 0
        Dim acol, acount, endPosition As Integer
        Dim finds As String = ""
        Dim resultstr As String = ""

        ' Each character of the returned string becomes a number by subtracting the code of '0',
        ' so '7' gives 7.
        finds = GfindVB()
        acount = Len(finds)
        ReDim addressList(acount)
        addressList(0) = 1
        For acol = 1 To acount
            ' Once a character maps to 21, shifted stays 1 for the rest of the loop. That
            ' character is never stored, and this entry and every later one are read from the
            ' following character.
            If (Asc(finds.Chars(acol - 1)) - 48 = 21) Then
                shifted = 1
            End If
            If (shifted = 0) Then
                addressList(acol) = Asc(finds.Chars(acol - 1)) - 48
            Else
                addressList(acol) = Asc(finds.Chars(acol)) - 48
            End If
            ' A value of -1 ends the list. Setting acol to acount makes Next leave the loop, and
            ' endPosition keeps where it stood.
            If addressList(acol) = -1 Then
                endPosition = acol
                acol = acount
            End If
        Next

        ' Only the entries before the end mark are addresses, so an end mark at position 4 fills
        ' three labels. With no end mark, endPosition stays 0 and no label is filled.
        acount = endPosition

        ' A cap of six allows at most five addresses, because the loop below stops at acount - 1
        ' and there are five labels.
        If acount > 6 Then
            acount = 6
        End If

        ' This check runs after GfindVB, so the search has already been made by the time the
        ' firmware check can end the thread.
        If Not FWV() Then Exit Sub

        ' A -2 in the first slot ends the program's thread, and a -1 there means the search found
        ' nothing.
        If (addressList(1) = -2) Then
            Application.ExitThread()
        ElseIf (addressList(1) = -1) Then
            resultstr = "No equipment with GPIB is attached."
        Else
            For acol = 1 To acount - 1
                addrLabels(acol).Text = addressList(acol)
                resultstr = resultstr + "Equipment with GPIB Address : " + addressList(acol).ToString + "   is attached. " + vbCrLf
            Next acol
        End If
        With txtDataReceived
            .SelectionColor = System.Drawing.Color.Black
            .AppendText(resultstr + vbCrLf)
            .ScrollToCaret()
        End With
    End Sub

    ''' <summary>
    ''' Labelinit has to run before the labels are cleared and before find, because both write
    ''' through addrLabels.
    ''' </summary>
    Private Sub UG01_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a As Integer
        portc = "No connection!"
        txtDataToSend.CharacterCasing = CharacterCasing.Upper
        txtDataToSend.Text = ""
        address = 0
        gufind.Enabled = True
        Labelinit()
        For a = 1 To 5
            addrLabels(a).Text = Nothing
        Next
        find()
    End Sub

    Private Sub gufind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gufind.Click
        Dim acol As Integer
        ' Old results are cleared first, because find fills only as many labels as it reads
        ' addresses and leaves the rest untouched.
        For acol = 1 To 5
            addrLabels(acol).Text = ""
        Next
        find()
    End Sub


    ''' <summary>
    ''' Checks the address box, sends the command box text to that address through Gwrite and logs
    ''' the outcome.
    ''' </summary>
    Private Sub guwrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles guwrite.Click
        If Not FWV() Then Exit Sub
        Dim len1num, len2num, num, err, txtlen As Integer
        Dim flagcr As Integer
        flagcr = 0
        If AddressNumber.Text = "" Then
            MsgBox("Input address is invalid!")
            Exit Sub
        End If
        txtlen = Len(AddressNumber.Text)
        If (txtlen > 2) Then
            MsgBox("Input address is invalid!")
            Exit Sub
        End If
        ' A single character must be a digit from 0 to 9.
        If (txtlen = 1) Then
            len1num = Asc(Microsoft.VisualBasic.Left(AddressNumber.Text, 1))
            If (len1num > 57 Or len1num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
        End If
        If (txtlen = 2) Then
            len1num = Asc(Microsoft.VisualBasic.Left(AddressNumber.Text, 1))
            len2num = Asc(Microsoft.VisualBasic.Mid(AddressNumber.Text, 2, 1))
            If (len1num > 57 Or len1num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
            If (len2num > 57 Or len2num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
            ' num combines the two character codes, not the digit values. "30" gives 51*10+48 =
            ' 558, the highest allowed, while "31" gives 559 and "40" gives 568, so 31 and up
            ' fail. "21" gives 549 and is the one lower value refused.
            num = len1num * 10 + len2num
            If (num > 558 Or num = 549) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
        End If
        ' The text is converted to an Integer here, and the checks above ensure it holds one or
        ' two digits.
        address = AddressNumber.Text
        txtDataToSend.CharacterCasing = CharacterCasing.Upper
        txtlen = Len(txtDataToSend.Text)
        ' A '?' anywhere in the command sets flagcr, which later keeps the address in its box.
        For err = 0 To txtlen - 1
            If (txtDataToSend.Text(err) = "?") Then
                flagcr = 1
            End If
        Next

        If Not (txtDataToSend.Text = "") Then
            ' Gwrite returns 0 when the command went out. On any other value the failure is logged
            ' and the command stays in its box.
            err = Gwrite(address, txtDataToSend.Text)
            If err = 0 Then
                With txtDataReceived
                    .SelectionColor = System.Drawing.Color.Black
                    .AppendText("GPIB Command:  ")
                    .SelectionColor = System.Drawing.Color.Blue
                    .AppendText(txtDataToSend.Text)
                    .SelectionColor = System.Drawing.Color.Black
                    .AppendText("   has been sent to GPIB address ")
                    .SelectionColor = System.Drawing.Color.Blue
                    .AppendText(AddressNumber.Text + vbCrLf + vbCrLf)
                    .ScrollToCaret()
                End With
            Else
                With txtDataReceived
                    .SelectionColor = System.Drawing.Color.Black
                    .AppendText("GPIB Command:  " + txtDataToSend.Text + "   could not be sent to GPIB address " + AddressNumber.Text + vbCrLf + vbCrLf)
                    .ScrollToCaret()
                End With
            End If
            ' With flagcr set, the address stays in its box for a following read. Otherwise it is
            ' cleared, whether or not the send succeeded.
            If (flagcr = 1) Then
                flagcr = 0
            Else
                AddressNumber.Text = ""
            End If
            If err = 0 Then txtDataToSend.Text = ""
        Else
            With txtDataReceived
                .SelectionColor = System.Drawing.Color.Black
                .AppendText("Please fill in GPIB command ! " + vbCrLf + vbCrLf)
                .SelectionColor = System.Drawing.Color.Blue
                .ScrollToCaret()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Appends all characters waiting in serialPort in red. Setting Font here changes the font of
    ''' the whole box, not just the new text.
    ''' </summary>
    Public Sub updateTextBox()
        With txtDataReceived
            .Font = New System.Drawing.Font("Garamond", 12, FontStyle.Bold)
            .SelectionColor = System.Drawing.Color.Red
            .AppendText(serialPort.ReadExisting)
            .ScrollToCaret()
        End With

    End Sub

    ''' <summary>
    ''' Yes disposes the form and exits the application, while No sets e.Cancel so the form stays
    ''' open.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim response As MsgBoxResult
        response = MsgBox("Do you want to close?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirm")

        If response = MsgBoxResult.Yes Then
            Me.Dispose()
            Application.Exit()
        ElseIf response = MsgBoxResult.No Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Binds array slots 1 to 5 to the five address labels, which find fills in that order.
    ''' </summary>
    Public Sub Labelinit()
        addrLabels(1) = Label6
        addrLabels(2) = Label7
        addrLabels(3) = Label8
        addrLabels(4) = Label9
        addrLabels(5) = Label10
    End Sub
    ''' <summary>
    ''' Each of the five label handlers copies its label's text into the address box, so a found
    ''' address can be picked with a click.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        AddressNumber.Text = Label6.Text
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        AddressNumber.Text = Label7.Text
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        AddressNumber.Text = Label8.Text
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        AddressNumber.Text = Label9.Text
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        AddressNumber.Text = Label10.Text
    End Sub
    Private Function FWV() As Boolean
        ' Any firmware version other than exactly 1 is treated as no USB connection, and the
        ' caller stops.
        If GetFWVersion() <> 1 Then
            MsgBox("No USB Connection! UGSimple Control Panel be closed!" + vbCrLf, MsgBoxStyle.OkOnly, "ZEPHYR TEST SYSTEMS - UG01")
            Application.ExitThread()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Applies the same address checks as guwrite_Click, then reads from that address through
    ''' Gread. Unlike a write, a read never clears the address box.
    ''' </summary>
    Private Sub guread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles guread.Click
        Dim len1num, len2num, num, txtlen As Integer
        Dim resultstr As String = ""
        If Not FWV() Then Exit Sub
        If AddressNumber.Text = "" Then
            MsgBox("Input address is invalid!")
            Exit Sub
        End If
        txtlen = Len(AddressNumber.Text)
        If (txtlen > 2) Then
            MsgBox("Input address is invalid!")
            Exit Sub
        End If
        If (txtlen = 1) Then
            len1num = Asc(Microsoft.VisualBasic.Left(AddressNumber.Text, 1))
            If (len1num > 57 Or len1num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
        End If
        If (txtlen = 2) Then
            len1num = Asc(Microsoft.VisualBasic.Left(AddressNumber.Text, 1))
            len2num = Asc(Microsoft.VisualBasic.Mid(AddressNumber.Text, 2, 1))
            If (len1num > 57 Or len1num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
            If (len2num > 57 Or len2num < 48) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
            num = len1num * 10 + len2num
            If (num > 558 Or num = 549) Then
                MsgBox("Input address is invalid!")
                Exit Sub
            End If
        End If
        address = AddressNumber.Text

        resultstr = Gread(address)

        With txtDataReceived
            ' Gread returns the string "-1" when no equipment answers, and any other string is
            ' shown as the data read.
            If (resultstr = "-1") Then
                .SelectionColor = System.Drawing.Color.Black
                .AppendText("No equipment with GPIB is attached.")
                .ScrollToCaret()
            Else
                .SelectionColor = System.Drawing.Color.Black
                .AppendText("The Data read from Equipment of GPIB address ")
                .SelectionColor = System.Drawing.Color.Blue
                .AppendText(AddressNumber.Text)
                .SelectionColor = System.Drawing.Color.Black
                .AppendText(" is:  " + vbCrLf)
                .SelectionColor = System.Drawing.Color.Blue
                .AppendText(resultstr + vbCrLf)
                .ScrollToCaret()
            End If

        End With

    End Sub

End Class
