''' <summary>
''' Drives the detail window that a double-click on the control opens: when it opens and with what
''' state, how later state and autodial replies fill it, and which commands its buttons and lists
''' raise, read back from h.Sent. AutodialList is one autodial reply for codec 1, holding entries 5
''' and 7, shared by the grid and autodial tests.
''' </summary>
Public Class DetailWindowTests

    ''' <summary>
    ''' Columns are Avail, ID, Name, Transmit, Receive, Bitrate, SampleRate; entry 5's sample rate
    ''' 99 has no description, so the grid shows the bare number.
    ''' </summary>
    Private Const AutodialList As String = "BeginList Autodials 1 Internal" & vbCrLf &
        "Avail" & vbTab & "ID" & vbTab & "Name" & vbTab & "Transmit" & vbTab & "Receive" & vbTab & "Bitrate" & vbTab & "SampleRate" & vbCrLf &
        "1" & vbTab & "5" & vbTab & "Newsroom" & vbTab & "6" & vbTab & "0" & vbTab & "2" & vbTab & "99" & vbCrLf &
        "1" & vbTab & "7" & vbTab & "Traffic" & vbTab & "11" & vbTab & "8" & vbTab & "1" & vbTab & "3" & vbCrLf &
        "EndList" & vbCrLf

    <Fact>
    Public Sub DoubleClickOpensOneWindowWithTheLastState()
        Using h As New Host()
            h.Codec.CodecID = 4
            h.Codec.CodecName = "Studio D"
            ' A double-click while not connected opens no window.
            User.DoubleClick(h.Codec.lblLine0)
            Assert.Empty(Host.Views())

            h.Codec.ConnectedToServer = True
            h.Codec.FullViewEnabled = False
            ' Connected but with FullViewEnabled False still opens none.
            User.DoubleClick(h.Codec.lblLine0)
            Assert.Empty(Host.Views())

            h.Codec.FullViewEnabled = True
            ' A state given before the window opens is what the window starts with, so DE=2 lights
            ' its receive sync green and L1 fills its first line.
            h.Codec.ParseCommand("CodecState 4 DE=2,L1=Dialing")
            h.Sent.Clear()
            User.DoubleClick(h.Codec.lblLine0)
            Dim view = Host.Views().Single()
            Assert.Equal("Studio D", view.Text)
            Assert.Equal("Dialing", view.lblLineStat0.Text)
            Assert.Equal(Color.Green, view.ovlReceiveSync.FillColor)
            ' Opening the window asks for this codec's internal autodial list and sends nothing
            ' else.
            Assert.Equal({"GetList Autodials 4 Internal" & vbCrLf}, h.Sent)

            User.DoubleClick(h.Codec.lblSendSync)
            ' A second double-click, even on another part, must bring back the same window rather
            ' than open another.
            Assert.Same(view, Host.Views().Single())

            ' ForceClose closes the window; afterwards a double-click on a spot of the shape
            ' container opens a new one.
            h.Codec.ForceClose()
            Assert.Empty(Host.Views())
            User.MouseAt(h.Codec.ShapeContainer1, New Point(1, 1), 2)
            Assert.NotSame(view, Host.Views().Single())
            ' Of the five double-clicks in this test, the host's count shows just one.
            Assert.Equal(1, h.DblClicks)
        End Using
    End Sub

    <Fact>
    Public Sub ClickOnAnyPartReachesTheHost()
        Using h As New Host()
            User.Click(h.Codec.lblCodecName)
            User.Click(h.Codec.lblLineStat1)
            ' A click 5 pixels inside the alive light's corner is counted by the host just like
            ' the clicks on the labels.
            User.MouseAt(h.Codec.ShapeContainer1, h.Codec.ovlIsAlive.Location + New Size(5, 5), 1)
            Assert.Equal(3, h.Clicks)
            Assert.Equal(0, h.DblClicks)
        End Using
    End Sub

    <Fact>
    Public Sub StateShownInTheWindowSelectsSettingsWithoutSendingThem()
        Using h As New Host()
            Dim view = h.OpenView()
            h.Sent.Clear()
            h.Codec.ParseCommand("CodecState 1 TR=3,RE=2,BI=1,SR=2,DE=2,EN=1,L1=Connected  to X,L2=Ready")
            ' The TR, RE, BI and SR values become the combo indexes as they are.
            Assert.Equal({3, 2, 1, 2}, {view.cmbTransmit.SelectedIndex, view.cmbReceive.SelectedIndex, view.cmbBitrate.SelectedIndex, view.cmbSampleRate.SelectedIndex})
            Assert.Equal({Color.Green, Color.Red, Color.Green, Color.Green},
                         {view.ovlReceiveSync.FillColor, view.ovlSendSync.FillColor, view.ovlLineConnected.FillColor, view.ovlIsAlive.FillColor})
            Assert.Equal({"Connected to X", "Ready"}, {view.lblLineStat0.Text, view.lblLineStat1.Text})
            ' Selecting settings from a state reply must raise no ChangeSetting.
            Assert.Empty(h.Sent)
            User.Tick(view.timIsAlive)
            Assert.Equal(Color.Red, view.ovlIsAlive.FillColor)

            ' Codec 2's state changes neither the combos nor the line text, but it turns the alive
            ' light back green.
            h.Codec.ParseCommand("CodecState 2 TR=5,RE=5,DE=1,L1=Ready")
            Assert.Equal({3, 2}, {view.cmbTransmit.SelectedIndex, view.cmbReceive.SelectedIndex})
            Assert.Equal({Color.Green, Color.Green}, {view.ovlReceiveSync.FillColor, view.ovlIsAlive.FillColor})
            Assert.Equal("Connected to X", view.lblLineStat0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AutodialListFillsTheGridWithDescriptions()
        Using h As New Host()
            Dim view = h.OpenView()
            h.Codec.ParseCommand(AutodialList)
            Dim grid = view.AutodialGrid
            Assert.Equal(2, grid.Rows.Count)
            Assert.Equal({"5", "Newsroom", "L2 Stereo", "", "64 kbps", "99"},
                         grid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(cell) CStr(cell.Value)).ToArray())

            h.Codec.ParseCommand("BeginList Autodials 1 Internal" & vbCrLf & "Avail" & vbTab & "ID" & vbTab & "Name" & vbCrLf)
            ' A reply with no EndList leaves the grid's two rows as they were.
            Assert.Equal(2, grid.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AutoDialAndHangupRaiseTheirCommands()
        Using h As New Host()
            Dim view = h.OpenView()
            h.Codec.ParseCommand(AutodialList)
            ' A cell in the second row picks entry 7, Traffic.
            view.AutodialGrid.CurrentCell = view.AutodialGrid.Rows(1).Cells(0)
            h.Sent.Clear()

            view.btnAutodial.PerformClick()
            ' Autodial sends the codec ID, Internal and the chosen entry's ID, and shows that
            ' entry's name as connected.
            Assert.Equal({"Autodial 1 Internal 7" & vbCrLf}, h.Sent)
            Assert.Equal("Traffic", view.txtConnectedTo.Text)

            view.btnHangup.PerformClick()
            ' Hangup goes out in lower case with the codec ID and clears the connected name.
            Assert.Equal("hangup 1" & vbCrLf, h.Sent.Last())
            Assert.Equal("", view.txtConnectedTo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingASettingRaisesChangeSetting()
        Using h As New Host()
            Dim view = h.OpenView()
            h.Sent.Clear()
            view.cmbTransmit.SelectedIndex = 4
            view.cmbReceive.SelectedIndex = 2
            view.cmbBitrate.SelectedIndex = 1
            view.cmbSampleRate.SelectedIndex = 3
            view.cmbSampleRate.SelectedIndex = 0
            ' Field numbers put receive at 0 and transmit at 1, so transmit index 4 sends field 1;
            ' choosing the first sample rate raises nothing, which is why five changes give four
            ' commands.
            Assert.Equal({"ChangeSetting 1 1 4" & vbCrLf, "ChangeSetting 1 0 2" & vbCrLf, "ChangeSetting 1 2 1" & vbCrLf, "ChangeSetting 1 3 3" & vbCrLf}, h.Sent)
        End Using
    End Sub

End Class
