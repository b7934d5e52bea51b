Imports UGSimple

''' <summary>
''' Drives the UG01 panel through its buttons and labels against buses written by Ui.Bus. OnPanel
''' writes the bus, then on Answering's thread shows the panel, runs the test's steps and disposes
''' it. Any message boxes get the given answers, and their texts are returned. Some steps rewrite
''' the bus mid-test so later clicks see new instruments. Reports accumulate in txtDataReceived, so
''' tests clear it or use EndsWith to isolate one click's output.
''' </summary>
Public Class UG01Tests
    ''' <summary>Opens the panel on the bus and runs steps on it; returns the message boxes' texts.</summary>
    Private Shared Function OnPanel(bus() As String, steps As Action(Of UG01), ParamArray answers() As String) As List(Of String)
        Ui.Bus(bus)
        Return Answering(
            Sub()
                Dim panel As New UG01
                ' The Finally disposes the panel even when an assertion in steps throws, before
                ' Answering rethrows the failure.
                Try
                    panel.Show()
                    steps(panel)
                Finally
                    panel.Dispose()
                End Try
            End Sub, answers)
    End Function

    <Fact>
    Sub OpensAndListsTheAttachedInstruments()
        Dim texts = OnPanel({"5", "11"},
            Sub(panel)
                ' Two instruments fill the first two address labels in bus order and leave the
                ' third empty, and opening shows no message box.
                Assert.Equal({"5", "11", ""}, {panel.Label6.Text, panel.Label7.Text, panel.Label8.Text})
                Assert.Equal("Equipment with GPIB Address : 5   is attached. " & vbCrLf &
                             "Equipment with GPIB Address : 11   is attached. " & vbCrLf & vbCrLf, panel.txtDataReceived.Text)
            End Sub)
        Assert.Empty(texts)
        ' A single empty line is an empty bus, unlike Ui.Bus with no lines, which removes the
        ' adapter.
        OnPanel({""}, Sub(panel) Assert.Equal("No equipment with GPIB is attached." & vbCrLf, panel.txtDataReceived.Text))
    End Sub

    <Fact>
    Sub FindRefillsTheLabelsAfterTheBusChanges()
        OnPanel({"5", "11"},
            Sub(panel)
                Ui.Bus("7")
                panel.gufind.PerformClick()
                ' Find clears the 11 left from opening, yet its report is appended after the
                ' opening one.
                Assert.Equal({"7", ""}, {panel.Label6.Text, panel.Label7.Text})
                Assert.EndsWith(" : 11   is attached. " & vbCrLf & vbCrLf &
                                "Equipment with GPIB Address : 7   is attached. " & vbCrLf & vbCrLf, panel.txtDataReceived.Text)
            End Sub)
    End Sub

    <Fact>
    Sub AnAddressLabelClickFillsTheAddressBox()
        OnPanel({"1", "2", "3", "4", "5", "6"},
            Sub(panel)
                ' Label has no PerformClick, so the protected Control.OnClick is invoked by
                ' reflection to raise each label's Click.
                Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                For Each label In {panel.Label6, panel.Label7, panel.Label8, panel.Label9, panel.Label10}
                    onClick.Invoke(label, {EventArgs.Empty})
                    Assert.Equal(label.Text, panel.AddressNumber.Text)
                Next
                Assert.Equal("5", panel.Label10.Text)
            End Sub)
    End Sub

    <Fact>
    Sub CommandWriteSendsTheCommandUpperCased()
        Dim texts = OnPanel({"11"},
            Sub(panel)
                panel.txtDataReceived.Clear()
                panel.AddressNumber.Text = "11"
                ' The command is typed as keyboard messages in lower case, and the report shows it
                ' sent upper-cased.
                Type(panel.txtDataToSend, "meas:volt:dc?")
                panel.guwrite.PerformClick()
                Assert.Equal("GPIB Command:  MEAS:VOLT:DC?   has been sent to GPIB address 11" & vbCrLf & vbCrLf, panel.txtDataReceived.Text)
                Assert.Equal({"11", ""}, {panel.AddressNumber.Text, panel.txtDataToSend.Text})
                panel.txtDataToSend.Text = "CONF:VOLT:DC"
                panel.guwrite.PerformClick()
                ' After the second successful write the address box is empty, so it is filled
                ' again before the next click.
                Assert.Equal("", panel.AddressNumber.Text)
                panel.AddressNumber.Text = "11"
                panel.guwrite.PerformClick()
                ' The last write emptied the command box, so this click reports the missing
                ' command instead of sending.
                Assert.EndsWith("11" & vbCrLf & vbCrLf & "Please fill in GPIB command ! " & vbCrLf & vbCrLf, panel.txtDataReceived.Text)
                panel.AddressNumber.Text = "7"
                panel.txtDataToSend.Text = "*IDN?"
                panel.guwrite.PerformClick()
                ' Address 7 is not on the bus, so the write fails and keeps the command in its
                ' box.
                Assert.EndsWith("GPIB Command:  *IDN?   could not be sent to GPIB address 7" & vbCrLf & vbCrLf, panel.txtDataReceived.Text)
                Assert.Equal("*IDN?", panel.txtDataToSend.Text)
            End Sub)
        Assert.Empty(texts)
    End Sub

    <Fact>
    Sub DataReadShowsTheReplyToTheQuery()
        ' The line gives address 11 with the query *IDN? and METER, which the read returns after
        ' the write.
        OnPanel({"11 *IDN? METER"},
            Sub(panel)
                panel.AddressNumber.Text = "11"
                panel.txtDataToSend.Text = "*IDN?"
                panel.guwrite.PerformClick()
                panel.txtDataReceived.Clear()
                panel.guread.PerformClick()
                Assert.Equal("The Data read from Equipment of GPIB address 11 is:  " & vbCrLf & "METER" & vbCrLf, panel.txtDataReceived.Text)
                panel.AddressNumber.Text = "7"
                panel.guread.PerformClick()
                ' A read from an address not on the bus appends the no-equipment line with no
                ' trailing line break.
                Assert.EndsWith(vbCrLf & "No equipment with GPIB is attached.", panel.txtDataReceived.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ClosingAsksFirst()
        Dim texts = OnPanel({"5"},
            Sub(panel)
                ' The first prompt is answered No, so the panel stays shown; the second is
                ' answered Yes and disposes it.
                panel.Close()
                Assert.True(panel.Visible)
                panel.Close()
                Assert.True(panel.IsDisposed)
            End Sub, "No", "Yes")
        Assert.Equal({"Do you want to close?", "Do you want to close?"}, texts)
    End Sub

    <Fact>
    Sub WithoutTheAdapterItSaysSoAndCloses()
        Ui.Bus()
        Dim stuck = False
        Dim texts = Answering(
            Sub()
                Dim panel As New UG01
                ' Application.Run gives the panel a message loop that ends only when it closes;
                ' the watchdog disposes it after five seconds, so a panel that stays open ends the
                ' loop and fails the stuck check instead of hanging.
                Using watchdog As New Timer With {.Interval = 5000, .Enabled = True}
                    AddHandler watchdog.Tick,
                        Sub()
                            stuck = True
                            panel.Dispose()
                        End Sub
                    Application.Run(panel)
                End Using
            End Sub)
        Assert.Equal({"No USB Connection! UGSimple Control Panel be closed!" & vbCrLf}, texts)
        Assert.False(stuck)
        texts = OnPanel({"11"},
            Sub(panel)
                ' With the adapter removed after opening, write and read each show the
                ' no-connection box and leave txtDataReceived unchanged.
                Ui.Bus()
                Dim shown = panel.txtDataReceived.Text
                panel.AddressNumber.Text = "11"
                For Each button In {panel.guwrite, panel.guread}
                    panel.txtDataToSend.Text = "*IDN?"
                    button.PerformClick()
                Next
                Assert.Equal(shown, panel.txtDataReceived.Text)
            End Sub)
        Assert.Equal(Enumerable.Repeat("No USB Connection! UGSimple Control Panel be closed!" & vbCrLf, 2), texts)
    End Sub

    <Fact>
    Sub WriteAndReadCheckTheAddress()
        Dim texts = OnPanel({"5", "21", "30 *IDN? METER"},
            Sub(panel)
                For Each button In {panel.guwrite, panel.guread}
                    ' Both buttons refuse each of these addresses, even 21, which is on the bus.
                    For Each address In {"", "A", "123", "31", "21"}
                        panel.AddressNumber.Text = address
                        panel.txtDataToSend.Text = "*IDN?"
                        button.PerformClick()
                    Next
                Next
                panel.txtDataReceived.Clear()
                For Each address In {"30", "5"}
                    panel.AddressNumber.Text = address
                    panel.txtDataToSend.Text = "*IDN?"
                    panel.guwrite.PerformClick()
                Next
                panel.AddressNumber.Text = "30"
                panel.guread.PerformClick()
                Assert.Equal("GPIB Command:  *IDN?   has been sent to GPIB address 30" & vbCrLf & vbCrLf &
                             "GPIB Command:  *IDN?   has been sent to GPIB address 5" & vbCrLf & vbCrLf &
                             "The Data read from Equipment of GPIB address 30 is:  " & vbCrLf & "METER" & vbCrLf, panel.txtDataReceived.Text)
            End Sub)
        ' Ten boxes come from five refused addresses times two buttons; the valid clicks add none.
        Assert.Equal(Enumerable.Repeat("Input address is invalid!", 10), texts)
    End Sub
End Class
