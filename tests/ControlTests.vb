Imports System.Runtime.InteropServices
Imports Microsoft.Win32

''' <summary>
''' Checks the control as a host sees it: the commands it raises (read back from h.Sent), lights and
''' labels after replies, the waiting overlay, heights, the XML round trip, focus events and the COM
''' registry entries.
''' </summary>
Public Class ControlTests

    <Fact>
    Public Sub ConnectingLogsInSubscribesListsCodecsAndPollsState()
        Using h As New Host()
            h.Codec.ConnectedToServer = True
            ' Connecting must raise exactly these three commands, in this order and each ending in
            ' vbCrLf: login, subscribe to the control's codec, then the codec list.
            Assert.Equal({"Login Admin Admin" & vbCrLf, "Subscribe 1" & vbCrLf, "GetList Codecs" & vbCrLf}, h.Sent)

            Assert.True(h.Codec.timStatPoll.Enabled)
            ' One tick of the poll timer asks for the state of the same codec the control
            ' subscribed to.
            User.Tick(h.Codec.timStatPoll)
            Assert.Equal("CodecState 1" & vbCrLf, h.Sent.Last())

            h.Codec.ConnectedToServer = False
            ' Dropping the connection must stop the poll timer.
            Assert.False(h.Codec.timStatPoll.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StateReplySetsLightsAndLineTexts()
        Using h As New Host()
            Dim c = h.Codec
            ' The command word matches in any case; DE drives the receive-sync light and EN the
            ' send-sync light, 2 giving green and 5 red.
            c.ParseCommand("codecstate 1 DE=2,EN=5,L1=Connected   to  Studio B,L2=Ready")
            Assert.Equal({Color.Green, Color.Red, Color.Green, Color.Green},
                         {c.ovlReceiveSync.FillColor, c.ovlSendSync.FillColor, c.ovlLineConnected.FillColor, c.ovlIsAlive.FillColor})
            ' Runs of spaces in L1 are squeezed to one, so "Connected   to  Studio B" shows as
            ' "Connected to Studio B".
            Assert.Equal({"Connected to Studio B", "Ready"}, {c.lblLineStat0.Text, c.lblLineStat1.Text})

            ' Text that is no number leaves a sync light as it was; both lines idle turn line-connected red.
            c.TestProcessState = "CodecState 1 DE=on,EN=2,L1=Disconnected"
            Assert.Equal({Color.Green, Color.Green, Color.Red},
                         {c.ovlReceiveSync.FillColor, c.ovlSendSync.FillColor, c.ovlLineConnected.FillColor})
            ' TestProcessState reads back the last state text just as it was given, so a test can
            ' set the state directly.
            Assert.Equal("CodecState 1 DE=on,EN=2,L1=Disconnected", c.TestProcessState)

            ' Another codec's state only keeps the alive light green.
            User.Tick(c.timIsAlive)
            c.ParseCommand("CodecState 2 DE=1,EN=1,L1=Connected,L2=Connected")
            ' Receive sync stays green because DE=on left it, send sync turns green from EN=2
            ' before, line-connected stays red, and the labels keep the codec 1 texts rather than
            ' codec 2's.
            Assert.Equal({Color.Green, Color.Green, Color.Red, Color.Green},
                         {c.ovlReceiveSync.FillColor, c.ovlSendSync.FillColor, c.ovlLineConnected.FillColor, c.ovlIsAlive.FillColor})
            Assert.Equal({"Disconnected", "Ready"}, {c.lblLineStat0.Text, c.lblLineStat1.Text})
        End Using
    End Sub

    <Fact>
    Public Sub LineStatusRulesOfIsLineConnected()
        For Each idle In {"", "  READY ", "Disconnect", "Initializing", "Inactive", "SPID pending", "Zephyr Error 5"}
            ' Each text must read as not connected, including the empty one and a padded
            ' upper-case Ready; the text is passed as the assertion message so a failure names it.
            Assert.False(IsLineConnected(idle), idle)
        Next
        Assert.True(IsLineConnected("Connected to Studio B"))
        ' Nothing gives False rather than throwing.
        Assert.False(IsLineConnected(Nothing))
        ' Only spaces are squeezed: five spaces become one, while the two tabs stay as they are.
        Assert.Equal("a b" & vbTab & vbTab & "c", RemoveExtraSpaces("a     b" & vbTab & vbTab & "c"))
    End Sub

    <Fact>
    Public Sub AliveTimeoutTurnsTheLightRedAndForgetsTheState()
        Using h As New Host()
            h.Codec.ParseCommand("CodecState 1 TR=2,DE=2,L1=Connected")
            ' One tick is enough to turn the alive light red and clear the stored state, even
            ' straight after a state reply.
            User.Tick(h.Codec.timIsAlive)
            Assert.Equal(Color.Red, h.Codec.ovlIsAlive.FillColor)
            Assert.Equal("", h.Codec.TestProcessState)

            ' A detail window opened after the timeout starts from the cleared state, with the
            ' first transmit entry and an empty line text instead of TR=2 and Connected.
            Dim view = h.OpenView()
            Assert.Equal(0, view.cmbTransmit.SelectedIndex)
            Assert.Equal("", view.lblLineStat0.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CodecListNamesTheControlFromItsOwnRow()
        Using h As New Host()
            ' The control's ID is 2, so its name comes from the row whose ID column is 2, not from
            ' the first row.
            h.Codec.CodecID = 2
            h.Codec.ParseCommand(String.Join(vbCrLf, "BeginList Codecs", "Avail" & vbTab & "ID" & vbTab & "Name",
                                             "1" & vbTab & "1" & vbTab & "Studio A", "1" & vbTab & "2" & vbTab & "Studio B", "EndList", ""))
            Assert.Equal("Studio B", h.Codec.CodecName)
            Assert.Equal("Studio B", h.Codec.lblCodecName.Text)

            ' A complete list without the control's ID leaves the name as it was, and so does a
            ' list with no header row and no EndList even though it holds a row for ID 2.
            h.Codec.ParseCommand("BeginList Codecs" & vbCrLf & "Avail" & vbTab & "ID" & vbTab & "Name" & vbCrLf & "1" & vbTab & "3" & vbTab & "Studio C" & vbCrLf & "EndList")
            h.Codec.ParseCommand("BeginList Codecs" & vbCrLf & "1" & vbTab & "2" & vbTab & "Studio X" & vbCrLf)
            Assert.Equal("Studio B", h.Codec.CodecName)
        End Using
    End Sub

    <Fact>
    Public Sub OverlayShowsWhileNotConnectedOnlyWhenAsked()
        Using h As New Host()
            ' The overlay shows only while ShowConnectionState is True and the control is not
            ' connected; setting ShowConnectionState again while connected must keep it hidden.
            Dim overlay = h.Codec.pbxWaiting
            h.Codec.ShowConnectionState = True
            Assert.True(overlay.Visible)
            h.Codec.ConnectedToServer = True
            Assert.False(overlay.Visible)
            h.Codec.ShowConnectionState = True
            Assert.False(overlay.Visible)
            h.Codec.ConnectedToServer = False
            Assert.True(overlay.Visible)

            h.Codec.ShowConnectionState = False
            Assert.False(overlay.Visible)
            ' Going disconnected with ShowConnectionState False must not bring the overlay back.
            h.Codec.ConnectedToServer = False
            Assert.False(overlay.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub HidingPartsSetsTheDocumentedHeights()
        Using h As New Host()
            Dim c = h.Codec
            ' Line stats take 41 pixels and the name 19: 95 − 41 = 54, 54 − 19 = 35, 35 + 41 = 76,
            ' 76 + 19 = 95.
            c.LineStatsVisible = False
            Assert.Equal(54, c.Height)
            Assert.False(c.lblLineStat1.Visible)
            c.CodecNameVisible = False
            Assert.Equal(35, c.Height)
            Assert.False(c.lblCodecName.Visible)
            c.LineStatsVisible = True
            Assert.Equal(76, c.Height)
            Assert.True(c.lblLineStat1.Visible)
            c.CodecNameVisible = True
            Assert.Equal(95, c.Height)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsRoundTripThroughXml()
        Using a As New CodecControlInterop(), b As New CodecControlInterop()
            a.CodecServerIP = "codecs.example"
            a.CodecID = 7
            a.UserName = "op"
            a.Password = "secret"
            a.LineStatsVisible = False
            a.CodecNameVisible = False
            a.Border = "3D"
            ' OLE colours hold red in the low byte, so &HFF is pure red, which is what comes back
            ' as ForeColor.
            a.ForegroundColor = &HFF
            ' A system colour keeps its OLE system-colour form, and it still comes back as
            ' SystemColors.Info after the round trip.
            a.BackgroundColor = ColorTranslator.ToOle(SystemColors.Info)
            a.Location = New Point(45, 30)

            b.IngestXML(a.ToXML())
            Assert.Equal({"codecs.example", "7", "op", "secret", "False", "False", "3D"},
                         {b.CodecServerIP, CStr(b.CodecID), b.UserName, b.Password, CStr(b.LineStatsVisible), CStr(b.CodecNameVisible), b.Border})
            Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), b.ForeColor.ToArgb())
            Assert.Equal(SystemColors.Info.ToArgb(), b.BackColor.ToArgb())
            Assert.Equal(a.ForegroundColor, b.ForegroundColor)
            Assert.Equal(New Point(45, 30), b.Location)

            ' Anything but a bare Control element is not applied.
            b.IngestXML("<?xml version=""1.0""?><Control><CodecID>9</CodecID></Control>")
            ' CodecID stays at the 7 from the round trip.
            Assert.Equal(7, b.CodecID)

            b.Border = "Flat"
            Assert.Equal("Flat", b.Border)
            b.Border = "flat"
            ' Border names match with case: "Flat" is kept, while "flat" is not a known name and
            ' becomes "None".
            Assert.Equal("None", b.Border)
        End Using
    End Sub

    <Fact>
    Public Sub FocusEventsReachTheActiveXHost()
        Using h As New Host()
            Dim raised As New List(Of String)
            AddHandler h.Codec.Enter, Sub() raised.Add("Enter")
            AddHandler h.Codec.Leave, Sub() raised.Add("Leave")
            AddHandler h.Codec.Validating, Sub() raised.Add("Validating")
            AddHandler h.Codec.Validated, Sub() raised.Add("Validated")

            User.GiveFocus(h.Codec)
            User.LoseFocus(h.Codec.ShapeContainer1)
            ' Focus leaving the inner shape container, not the control itself, must still reach
            ' the control as Leave, Validating and Validated after Enter.
            Assert.Equal({"Enter", "Leave", "Validating", "Validated"}, raised)
        End Using
    End Sub

    <Fact>
    Public Sub ComRegistrationWritesAndRemovesTheActiveXEntries()
        Dim t = GetType(CodecControlInterop)
        ' Finds the one static non-public method carrying the given attribute, so the test calls
        ' the registration hooks as the COM registration tool would, without knowing their names.
        Dim registrar = Function(attr As Type) t.GetMethods(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Single(Function(m) m.IsDefined(attr, False))
        ' Built from ClassId in the same braced upper-case form as the key the registrar writes.
        Dim keyName = "CLSID\{" & CodecControlInterop.ClassId.ToUpper & "}"

        ' Writes under HKEY_CLASSES_ROOT, so the test needs the right to change that hive.
        registrar(GetType(ComRegisterFunctionAttribute)).Invoke(Nothing, {t})
        Using key = Registry.ClassesRoot.OpenSubKey(keyName)
            Assert.NotNull(key.OpenSubKey("Control"))
            ' 131473 is the decimal value of the OLEMISC flags the registrar ORs together.
            Assert.Equal("131473", key.OpenSubKey("MiscStatus\1").GetValue(""))
            Assert.Equal("{" & t.Assembly.GetCustomAttributes(GetType(GuidAttribute), False).Cast(Of GuidAttribute).Single().Value.ToUpper & "}",
                         key.OpenSubKey("TypeLib").GetValue(""))
            ' Holds only while the assembly version is major 1, minor 0.
            Assert.Equal("1.0", key.OpenSubKey("Version").GetValue(""))
        End Using

        registrar(GetType(ComUnregisterFunctionAttribute)).Invoke(Nothing, {t})
        Using key = Registry.ClassesRoot.OpenSubKey(keyName)
            ' After unregistering, the class key is still there but none of the four subkeys are.
            Assert.All({"Control", "MiscStatus", "TypeLib", "Version"}, Sub(name) Assert.Null(key.OpenSubKey(name)))
        End Using
    End Sub

End Class
