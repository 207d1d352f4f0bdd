Option Explicit Off
Option Compare Binary
Option Strict On
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Display and control for a single codec
''' </summary>
''' <remarks></remarks>
<Microsoft.InteropFormTools.InteropForm()> _
Public Class frmDisplayCodec

    ''' <summary>
    ''' Request a dial based on the internal information of the codec
    ''' </summary>
    ''' <param name="lngToDial">ID of the item to dial</param>
    ''' <remarks>lngToDial is matched with the stored data in Autodial List from the real codec. Strange but true. Bad Design? yes</remarks>
    Friend Event AutoDialInternal(ByVal lngToDial As Long)

    ''' <summary>
    ''' Request a hangup of the line specified
    ''' </summary>
    ''' <param name="intLineNum"><=0 for all lines, line number otherwise</param>
    ''' <remarks></remarks>
    Friend Event Hangup(ByVal intLineNum As Integer)

    ''' <summary>
    ''' Request an autodial list
    ''' </summary>
    ''' <remarks></remarks>
    Friend Event RequestInternalAutodialList()

    ''' <summary>
    ''' Request a change in Settings
    ''' </summary>
    ''' <param name="Setting">The setting to change</param>
    ''' <param name="intValue">The integer value of the enumerator that the Setting enumerates. These are documented in Codec.vb</param>
    ''' <remarks></remarks>
    Friend Event ChangeSetting(ByVal Setting As enmFieldType, ByVal intValue As Integer)

    Private pvtCodecID As Integer
    ''' <summary>
    ''' States carrying a different ID are ignored, so this must be set before states arrive. It
    ''' starts at 0.
    ''' </summary>
    Public Property CodecID() As Integer
        Get
            Return pvtCodecID
        End Get
        Set(ByVal value As Integer)
            pvtCodecID = value
        End Set
    End Property

    Private AutoDialListInternal As DataTable
    Private bolChangeBlock As Boolean = False

    ''' <summary>
    ''' Grid column positions after Avail is dropped. They follow the order of the codec's header
    ''' line.
    ''' </summary>
    Private Const COLUMN_ID As Integer = 0
    Private Const COLUMN_NAME As Integer = 1

    ''' <summary>
    ''' Force a request to dial the selected Autodial
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAutodial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutodial.Click
        DialSelectedAutodial()
    End Sub

    ''' <summary>
    ''' Force a hangup request for all lines
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHangup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHangup.Click
        ' -1 selects all lines, as zero or below means all. The connected name is cleared at once,
        ' without waiting for the codec to confirm.
        RaiseEvent Hangup(-1)
        txtConnectedTo.Text = String.Empty
    End Sub

    Private bolIsAlive As Boolean = False
    ''' <summary>
    ''' Take and process the state data from the real codec
    ''' </summary>
    ''' <param name="strState">State code from codec</param>
    ''' <remarks></remarks>
    Friend Sub ProcessCurrentState(ByVal strState As String)

        ' Any non-empty state counts as a sign of life, even one that fails to parse or carries
        ' another codec ID.
        If Not strState = String.Empty Then IsAlive(True)
        ' Setting SelectedIndex below fires the SelectedIndexChanged handlers. The flag stops them
        ' raising ChangeSetting and echoing the codec's own state back as a request. The Finally
        ' clears it even when parsing fails.
        bolChangeBlock = True
        Try

            Dim Parts() As String
            Dim DataFields() As String
            Const LINE_DATA_SECTION As Integer = 0
            Dim CommandParts() As String
            Dim intCodecID As Integer

            Try
                If Not strState = String.Empty Then
                    Parts = strState.Split(New Char() {Char.Parse(",")}, StringSplitOptions.RemoveEmptyEntries) 'All data after here is simple comma delimited data in pairs
                    CommandParts = Parts(LINE_DATA_SECTION).Split(New Char() {Char.Parse(" ")}, StringSplitOptions.RemoveEmptyEntries)
                    ' A state is used only when its first comma section has exactly three
                    ' space-separated tokens and the second equals CodecID. States for other
                    ' codecs are ignored, though they have already refreshed the alive indicator.
                    If (CommandParts.GetUpperBound(0) = 2) AndAlso Integer.TryParse(CommandParts(1), intCodecID) AndAlso intCodecID = Me.CodecID Then
                        ' The loop starts one below LINE_DATA_SECTION so that index -1 handles the
                        ' pair attached to the header, CommandParts(2). Index 0 then revisits the
                        ' whole header: "X 3 TR=1" splits on "=" into "X 3 TR" and "1". "X 3 TR"
                        ' matches no case, so it is skipped.
                        For I As Integer = LINE_DATA_SECTION - 1 To Parts.GetUpperBound(0)
                            Dim FieldPair As String
                            If I = LINE_DATA_SECTION - 1 Then
                                FieldPair = CommandParts(2)
                            Else
                                FieldPair = Parts(I)
                            End If
                            'split the pair into DataFields
                            DataFields = FieldPair.Split(New Char() {Char.Parse("=")}, StringSplitOptions.RemoveEmptyEntries)
                            If DataFields.GetUpperBound(0) = 1 Then
                                Select Case DataFields(0).Trim.ToUpper
                                    Case "TR"
                                        ' CInt throws on non-numeric text and SelectedIndex throws
                                        ' when out of range. Either one ends the loop and skips
                                        ' the remaining pairs and the line-connected update; the
                                        ' inner Catch swallows it.
                                        cmbTransmit.SelectedIndex = CInt(DataFields(1))
                                    Case "RE"
                                        cmbReceive.SelectedIndex = CInt(DataFields(1))
                                    Case "BI"
                                        cmbBitrate.SelectedIndex = CInt(DataFields(1))
                                    Case "SR"
                                        cmbSampleRate.SelectedIndex = CInt(DataFields(1))
                                    Case "NE" 'current number connected to
                                    Case "ST"
                                    Case "AA"
                                    Case "LB"
                                    Case "DE" 'Decoder sync
                                        Dim intIsOn As Integer
                                        If Integer.TryParse(DataFields(1), intIsOn) Then
                                            ' Only 2 means sync. Any other number shows red, and
                                            ' unparseable text leaves the colour unchanged.
                                            Select Case intIsOn
                                                Case 2 'Sync/Green
                                                    ovlReceiveSync.FillColor = Color.Green
                                                Case 1 'No Sync/Red
                                                    ovlReceiveSync.FillColor = Color.Red
                                                Case Else
                                                    ovlReceiveSync.FillColor = Color.Red
                                            End Select
                                        End If

                                    Case "EN" 'Encoder sync
                                        Dim intIsOn As Integer
                                        If Integer.TryParse(DataFields(1), intIsOn) Then
                                            Select Case intIsOn
                                                Case 2 'Sync/Green
                                                    ovlSendSync.FillColor = Color.Green
                                                Case 1 'No Sync/Red
                                                    ovlSendSync.FillColor = Color.Red
                                                Case Else
                                                    ovlSendSync.FillColor = Color.Red
                                            End Select
                                        End If

                                    Case "AI" 'AD sample rate audio input
                                    Case "AO" 'AD sample rate audio output
                                    Case "S1" 'line 1 status in short form
                                    Case "L1" 'line 1 status in long form
                                        lblLineStat0.Text = modCommon.RemoveExtraSpaces(DataFields(1))
                                    Case "S2" 'line 2 status in short form
                                    Case "L2" 'line 2 status in long form
                                        lblLineStat1.Text = modCommon.RemoveExtraSpaces(DataFields(1))
                                End Select
                            End If
                        Next 'For I
                    End If
                End If

                ' This runs even for an empty state or one for another codec, recomputing from the
                ' labels' current text.
                If IsLineConnected(lblLineStat0.Text) Or IsLineConnected(lblLineStat1.Text) Then
                    ovlLineConnected.FillColor = Color.Green
                Else
                    ovlLineConnected.FillColor = Color.Red
                End If

            Catch ex As Exception
                'errors in parsing
            End Try

        Finally
            bolChangeBlock = False
        End Try
    End Sub

    ''' <summary>
    ''' Parse out the autodial list in Internal format, the Z.A.M.code format
    ''' </summary>
    ''' <param name="strData">Autodial list from codec</param>
    ''' <remarks></remarks>
    Friend Sub ProcessAutodialList(ByVal strData As String)
        ' Each call builds a fresh table, so the list is replaced, not merged.
        AutoDialListInternal = New DataTable("AutoDialListInternal")

        Dim Lines() As String
        Dim Fields() As String
        Dim FoundHeader As Boolean

        Lines = strData.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        ' Fewer than three non-empty lines is treated as no list, and the grid keeps whatever it
        ' showed before.
        If Lines.GetUpperBound(0) > 1 Then

            For Each Line As String In Lines
                Select Case True
                    Case Line.StartsWith("BeginList")
                    Case Line.StartsWith("EndList")
                    Case Line.StartsWith("Avail")
                        Fields = Line.Split(New Char() {Char.Parse(vbTab)}, StringSplitOptions.None)
                        'set up the columns, skipping Avail
                        For Each F As String In Fields
                            If F <> "Avail" Then
                                ' DataTable rejects a repeated column name, so a header with a
                                ' duplicate field throws out of this method.
                                AutoDialListInternal.Columns.Add(F, GetType(System.String))
                            End If
                        Next
                        FoundHeader = True
                    Case Else
                        ' Data lines before the Avail header are discarded because no columns
                        ' exist yet.
                        If FoundHeader Then
                            Dim intIndex As Integer
                            intIndex = Line.IndexOf(Char.Parse(vbTab))
                            ' A data line must have text before its first tab. That leading field
                            ' is dropped to match the header, which skips Avail.
                            If intIndex > 0 And Line.Length > intIndex Then
                                Line = Line.Substring(intIndex + 1)

                                Dim Transmitter As enmZTransmitter
                                Dim Receiver As enmZReceiver
                                Dim Bitrates As enmZBitRates
                                Dim SampleRates As enmZSampleRates
                                Dim JJ As Integer
                                Dim Values() As String
                                Dim strHeader As String
                                Dim intCode As Integer

                                Values = Line.Split(New Char() {Char.Parse(vbTab)}, StringSplitOptions.None)
                                For JJ = 0 To Values.GetUpperBound(0)
                                    If Fields.GetUpperBound(0) > JJ Then
                                        ' Fields(0) is the Avail header and each data line has
                                        ' lost its first field, so value JJ lines up with header
                                        ' JJ + 1. The guard keeps JJ + 1 inside Fields; values
                                        ' beyond the header are left as received.
                                        strHeader = Fields(JJ + 1).Trim.ToLower
                                        Select Case strHeader
                                            Case "transmit"
                                                If Integer.TryParse(Values(JJ), intCode) Then Values(JJ) = ConvertEnumToDescription(Transmitter, intCode, True)

                                            Case "receive"
                                                If Integer.TryParse(Values(JJ), intCode) Then Values(JJ) = ConvertEnumToDescription(Receiver, intCode, True)

                                            Case "bitrate"
                                                If Integer.TryParse(Values(JJ), intCode) Then Values(JJ) = ConvertEnumToDescription(Bitrates, intCode, True)

                                            Case "samplerate"
                                                If Integer.TryParse(Values(JJ), intCode) Then Values(JJ) = ConvertEnumToDescription(SampleRates, intCode, True)
                                        End Select
                                    End If
                                Next

                                ' Rows.Add throws if a line holds more values than the table has
                                ' columns, and nothing here catches it.
                                AutoDialListInternal.Rows.Add(Values)
                            End If
                        End If
                End Select
            Next
        End If
        If FoundHeader Then AutodialGrid.DataSource = AutoDialListInternal
        ' Mono sizes AllCells columns to their headers when the table is bound; fit them to the cells
        AutodialGrid.AutoResizeColumns()
        AutodialGrid.Refresh()
    End Sub

    Private Sub frmDisplayCodec_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Blocks ChangeSetting while the lists are filled and set to index 0, so opening the form
        ' sends no settings to the codec.
        bolChangeBlock = True
        ' Combo index must equal the enum value, because ChangeSetting sends SelectedIndex and
        ' ProcessCurrentState sets SelectedIndex from the codec's number. Enum.GetValues returns
        ' members sorted by value, so this holds only while each enum runs 0, 1, 2 without gaps.
        ' Every member needs a Description attribute or the (0) index throws.
        For Each fi In [Enum].GetValues(GetType(enmZReceiver))
            Dim fieldInfo As FieldInfo = GetType(enmZReceiver).GetField(fi.ToString)
            Dim DescriptionAttribute As DescriptionAttribute = DirectCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute)
            cmbReceive.Items.Add(DescriptionAttribute.Description)
        Next
        cmbReceive.SelectedIndex = 0

        For Each fi In [Enum].GetValues(GetType(enmZTransmitter))
            Dim fieldInfo As FieldInfo = GetType(enmZTransmitter).GetField(fi.ToString)
            Dim DescriptionAttribute As DescriptionAttribute = DirectCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute)
            cmbTransmit.Items.Add(DescriptionAttribute.Description)
        Next
        cmbTransmit.SelectedIndex = 0

        For Each fi In [Enum].GetValues(GetType(enmZSampleRates))
            Dim fieldInfo As FieldInfo = GetType(enmZSampleRates).GetField(fi.ToString)
            Dim DescriptionAttribute As DescriptionAttribute = DirectCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute)
            cmbSampleRate.Items.Add(DescriptionAttribute.Description)
        Next
        cmbSampleRate.SelectedIndex = 0

        For Each fi In [Enum].GetValues(GetType(enmZBitRates))
            Dim fieldInfo As FieldInfo = GetType(enmZBitRates).GetField(fi.ToString)
            Dim DescriptionAttribute As DescriptionAttribute = DirectCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute)
            cmbBitrate.Items.Add(DescriptionAttribute.Description)
        Next
        cmbBitrate.SelectedIndex = 0
        bolChangeBlock = False

        RaiseEvent RequestInternalAutodialList()
    End Sub

    Private Sub cmbReceive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReceive.SelectedIndexChanged
        If bolChangeBlock Then Exit Sub
        RaiseEvent ChangeSetting(enmFieldType.Receiver, cmbReceive.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Convert a code documented by a Description type to the description string
    ''' </summary>
    ''' <param name="enmHolder">Enumeration class contributed by this namespace</param>
    ''' <param name="intValue">Value of enumeration to convert</param>
    ''' <param name="bolClearNotSet">Change string returned from "Not Set" to String.Empty</param>
    ''' <returns>Description string</returns>
    ''' <remarks>This uses Reflection to determine and match the types</remarks>
    Private Function ConvertEnumToDescription(ByVal enmHolder As [Enum], ByVal intValue As Integer, Optional ByVal bolClearNotSet As Boolean = False) As String
        ConvertEnumToDescription = intValue.ToString
        Try
            ' Only the type of enmHolder is used, so callers pass an unset enum variable. For a
            ' value with no enum member, GetName returns Nothing, GetField then throws, and the
            ' number comes back as text. A missing Description attribute ends the same way.
            Dim fieldName As String = [Enum].GetName(enmHolder.GetType, intValue)
            Dim fieldInfo As FieldInfo = enmHolder.GetType.GetField(fieldName)
            Dim DescriptionAttribute As DescriptionAttribute = DirectCast(fieldInfo.GetCustomAttributes(GetType(DescriptionAttribute), False)(0), DescriptionAttribute)
            ConvertEnumToDescription = DescriptionAttribute.Description
            ' The match is exact and case-sensitive under Option Compare Binary. "Not Set" becomes
            ' empty so unset autodial fields show blank.
            If ConvertEnumToDescription = "Not Set" And bolClearNotSet Then ConvertEnumToDescription = String.Empty

        Catch ex As Exception
            ConvertEnumToDescription = intValue.ToString
        End Try

    End Function

    ''' <summary>
    ''' Create an dial event based on the data of the selected autodial
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DialSelectedAutodial()
        If Me.AutodialGrid.SelectedRows.Count > 0 Then
            Dim lngAutodialSelected As Integer
            ' If the ID cell is not an integer no dial is requested, yet the name below is still
            ' shown as connected.
            If Integer.TryParse(CStr(Me.AutodialGrid.SelectedRows(0).Cells(COLUMN_ID).Value), lngAutodialSelected) Then
                RaiseEvent AutoDialInternal(lngAutodialSelected)
            End If
            txtConnectedTo.Text = CStr(Me.AutodialGrid.SelectedRows(0).Cells(COLUMN_NAME).Value)
        Else
            MsgBox("No Autodial selected")
        End If
    End Sub

    Private Sub cmbBitrate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBitrate.SelectedIndexChanged
        If bolChangeBlock Then Exit Sub
        RaiseEvent ChangeSetting(enmFieldType.Bitrates, cmbBitrate.SelectedIndex)
    End Sub

    Private Sub cmbSampleRate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSampleRate.SelectedIndexChanged
        If bolChangeBlock Then Exit Sub
        RaiseEvent ChangeSetting(enmFieldType.SampleRates, cmbSampleRate.SelectedIndex)
    End Sub

    Private Sub cmbTransmit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTransmit.SelectedIndexChanged
        If bolChangeBlock Then Exit Sub
        RaiseEvent ChangeSetting(enmFieldType.Transmitter, cmbTransmit.SelectedIndex)
    End Sub


    Private Sub AutodialGrid_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles AutodialGrid.CellDoubleClick
        DialSelectedAutodial()
    End Sub
    ''' <summary>
    ''' Shows communication is ongoing between real codec and this class
    ''' </summary>
    ''' <param name="bolAlive">Green=True; Red=False</param>
    ''' <remarks></remarks>
    Private Sub IsAlive(ByVal bolAlive As Boolean)
        bolIsAlive = bolAlive
        If bolAlive Then
            ovlIsAlive.FillColor = Color.Green
            ' Turning the timer off and on restarts its countdown. The indicator goes red only
            ' after a full Interval (45000 ms, 45 seconds) with no non-empty state.
            timIsAlive.Enabled = False
            timIsAlive.Enabled = True
        Else
            ovlIsAlive.FillColor = Color.Red
        End If
    End Sub
    ''' <summary>
    ''' Timer for the isAlive timer shape
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timIsAlive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timIsAlive.Tick
        timIsAlive.Enabled = False
        IsAlive(False)
    End Sub

End Class
