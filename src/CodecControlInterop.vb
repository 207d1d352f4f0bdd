' A COM-visible Windows Forms user control, meant for VB6 hosts, that shows the status of the
' codec selected by CodecID as colored indicator lights and line-status labels. Commands leave the
' control as SendCommand events carrying CRLF-terminated text for the host to deliver. The host
' passes replies back through ParseCommand, which routes them to the state, autodial-list and
' codec-list handlers. Setting ConnectedToServer to True sends login, subscribe and list requests
' and starts a polling timer, while a second watchdog timer turns the alive light red when state
' replies stop arriving. Double-clicking opens a detail window that is handed the latest state
' string, and IngestXML and ToXML load and save layout and connection settings, with positions in
' twips.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing.Imaging

<ComClass("f1f83f5a-31b4-419d-a2a2-fb1482cf9b60", "8112336a-184e-4d95-8ba2-38b1d67e791d", "29a165f7-380f-473f-8c1f-c316181d15d3")> _
Partial Public Class CodecControlInterop

    ''' <summary>
    ''' These three constants repeat the ComClass attribute's class, interface and events GUIDs;
    ''' they must stay identical to those arguments, since COM hosts locate the control, its
    ''' dispatch interface and its event source by these values.
    ''' </summary>
    Public Const ClassId As String = "f1f83f5a-31b4-419d-a2a2-fb1482cf9b60"
    Public Const InterfaceId As String = "8112336a-184e-4d95-8ba2-38b1d67e791d"
    Public Const EventsId As String = "29a165f7-380f-473f-8c1f-c316181d15d3"

#Region "COM Registration Function"

    ' These functions are REQUIRED for all User Controls that will be consumed by VB6

    <ComRegisterFunction()> _
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    Private Shared Sub Register(ByVal t As Type)
        ' Invoked by the framework during COM registration of the assembly, receiving this
        ' control's Type; the control-specific registration work is delegated to the helper.
        ComRegistration.RegisterControl(t)
    End Sub

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
    <ComUnregisterFunction()> _
    Private Shared Sub Unregister(ByVal t As Type)
        ' Counterpart run during unregistration; keep it paired with Register so that whatever
        ' RegisterControl adds is removed again.
        ComRegistration.UnregisterControl(t)
    End Sub

#End Region

#Region " Constructor "
    ''' <summary>
    ''' InitializeComponent must run before anything touches lblCodecName, the indicators,
    ''' pbxWaiting or the timers, because the designer creates those fields there.
    ''' </summary>
    Public Sub New()

        ' This call is required for WinForms and Activex Interop
        InitializeComponent()

        ' This call is needed to set up the ActiveX control
        OnCreateControl()

    End Sub
#End Region

#Region "User control build-in Methods and Properties"

#Region " Visible "

    ''' <summary>
    ''' Shadows re-declares Visible on this class so that it appears on the COM interface generated
    ''' from ComClass; the getter and setter pass straight through to the base Control.
    ''' </summary>
    Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Visible = Value
        End Set
    End Property

#End Region

#Region " Enabled "

    ''' <summary>
    ''' The same pass-through shadowing as Visible, exposing Enabled to COM clients.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

#End Region

#Region " Color Properties and Methods "

    ' Get/Set the BackColor and ForeColor properties of the control using OleColors
    Public Overloads Property ForegroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.ForeColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

    Public Overloads Property BackgroundColor() As Integer
        Get
            Return ActiveXControlHelpers.GetOleColorFromColor(MyBase.BackColor)
        End Get
        Set(ByVal value As Integer)
            MyBase.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
            ' The codec name label gets the same background color so that it blends with the
            ' control; ForegroundColor has no matching label step.
            lblCodecName.BackColor = ActiveXControlHelpers.GetColorFromOleColor(value)
        End Set
    End Property

#End Region

    'Disabling the BackgroundImage property in ActiveX user controls
    Public Overrides Property BackgroundImage() As Drawing.Image
        Get
            'returning nothing
            Return Nothing
        End Get
        Set(ByVal Value As Drawing.Image)
            ' Assigning Nothing is accepted silently. Any real image triggers a modal message box
            ' and is discarded, so the base image stays Nothing and the getter's Nothing stays
            ' accurate.
            If Not Value Is Nothing Then
                MsgBox("Setting the background image of an Interop UserControl is not supported, please use a PictureBox instead.", MsgBoxStyle.Information)
            End If
            MyBase.BackgroundImage = Nothing
        End Set
    End Property

    ''' <summary>
    ''' Adds no work of its own; the repaint behavior is that of Control.Refresh.
    ''' </summary>
    Public Overrides Sub Refresh()
        ' Paint entire surface
        MyBase.Refresh()
    End Sub

    ' UserControls only fire the Enter/Leave and LostFocus events
    ' This handler will allow the control to fire the GotFocus
    ' Event when tabbing from other controls
    Private Sub UserControl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        ActiveXControlHelpers.HandleFocus(Me)
    End Sub

    ''' <summary>
    ''' The LinkDemand for unmanaged code limits direct callers of this override to code holding
    ''' that permission.
    ''' </summary>
    <System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags:=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Raise the Enter event when the control gets the focus, or when a child
        ' control is clicked with the left or right mouse button while the
        ' control does not contain the focus

        If m.Msg = Win32Messages.WM_SETFOCUS Then
            ' WM_SETFOCUS raises Enter unconditionally, since focus arriving at the control itself
            ' is always an entry.
            OnEnter(New EventArgs())
        ElseIf m.Msg = 528 Then
            ' WM_PARENTNOTIFY with WM_LBUTTONDOWN (513) or WM_RBUTTONDOWN (516)
            If m.WParam.ToInt32 = 513 OrElse m.WParam.ToInt32 = 516 Then
                ' The ContainsFocus check stops a click on a child from raising Enter a second
                ' time while focus is already inside the control.
                If Not ContainsFocus Then
                    OnEnter(New EventArgs())
                End If
            End If
        ElseIf m.Msg = Win32Messages.WM_DESTROY AndAlso IsDisposed = False AndAlso Disposing = False Then
            ' Control is being destroyed outside of managed environment
            Dispose()
        End If
        ' The base handler runs after the custom branches for every message, including WM_DESTROY
        ' after the Dispose call, so normal window processing is never skipped.
        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Runs for every child added to this control, including the designer-created labels and
    ''' indicators, handing each to WireUpHandlers with ValidationHandler as the callback.
    ''' </summary>
    Private Sub InteropUserControl_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded

        ' This code handles controls added at design time on Windows forms
        ActiveXControlHelpers.WireUpHandlers(e.Control, AddressOf ValidationHandler)
    End Sub

    ''' <summary>
    ''' Acts only once focus has left the whole control. It raises Leave and then, if
    ''' CausesValidation is set, Validating, followed either by Validated or, when a handler
    ''' cancelled, by moving focus back to the active child. While focus is anywhere inside, it
    ''' returns without raising anything.
    ''' </summary>
    Friend Sub ValidationHandler(ByVal sender As Object, ByVal e As EventArgs)

        ' This function will handle focus going to child controls (by clicking directly on them
        ' for example).  Leave and Validated must be raised manually in these cases

        If ContainsFocus Then Exit Sub

        ' Raise the leave event
        OnLeave(e)

        ' Validate the contents
        If CausesValidation Then
            ' A new CancelEventArgs starts with Cancel False, so validation is blocked only when a
            ' Validating handler sets it.
            Dim cancelArgs As System.ComponentModel.CancelEventArgs = New System.ComponentModel.CancelEventArgs()
            ' Raise the Validating event
            OnValidating(cancelArgs)

            ' If Validating is cancelled but no child is active, the Else branch still raises
            ' Validated, because the refocus step has no target.
            If cancelArgs.Cancel = True AndAlso Not ActiveControl Is Nothing Then
                ActiveControl.Focus()
            Else
                ' Raise the Validated event
                OnValidated(e)
            End If
        End If

    End Sub

#End Region

#Region "User control exposed Events"

    'Events
    Public Event Click()
    ''' <summary>
    ''' These COM events are parameterless. Click is raised from the control and from each label and
    ''' indicator. DblClick is raised only from the control's own DoubleClick, while double-clicks
    ''' on children go straight to ProcessDblClick.
    ''' </summary>
    Public Event DblClick()

    'Passthrough
    Private Sub InteropUserControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub
    Private Sub InteropUserControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
        ' DblClick is raised first, so the host's handler runs before the detail window opens.
        ProcessDblClick()
    End Sub
#End Region

#Region " User control properties and methods "

    ''' <summary>
    ''' Carries each outgoing command text, already ending in CRLF; responses are expected back
    ''' through ParseCommand.
    ''' </summary>
    Public Event SendCommand(ByVal strData As String)
    ''' <summary>
    ''' True from ShowCodecView until the detail window's Disposed event; it guards the uses of
    ''' CodecView, so the form is only called while open.
    ''' </summary>
    Private bolCodecViewIsVisible As Boolean = False
    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the detail window's events; assigning a
    ''' new form in ProcessDblClick moves those handlers to it.
    ''' </summary>
    Private WithEvents CodecView As frmDisplayCodec
    ''' <summary>
    ''' The last CodecState text received. It is handed to a newly opened detail window and cleared
    ''' by the alive watchdog when replies stop.
    ''' </summary>
    Private strCurrentState As String = String.Empty
    Private pvtFullViewEnabled As Boolean = True
    ''' <summary>
    ''' Backing value for ConnectedToServer; ShowConnectionState reads it through the property to
    ''' choose between drawing and hiding the overlay.
    ''' </summary>
    Private pvtConnectedToServer As Boolean = False
    Private pvtUserName As String = "Admin"
    Private pvtPassword As String = "Admin"
    Private bolIsAlive As Boolean = False
    Private pvtShowConnectionState As Boolean = False
    Private pvtCodecName As String = "Zephyr Name"
    ''' <summary>
    ''' Host-side name. ToXML prefers it over Tag and CodecName when writing Name, and IngestXML
    ''' restores it from Name.
    ''' </summary>
    Private pvtVB6Tag As String = String.Empty
#Region " Tag "

    Public Property VB6Tag() As String
        Get
            Return pvtVB6Tag
        End Get
        Set(ByVal value As String)
            pvtVB6Tag = value
        End Set
    End Property
#End Region

#Region " Codec Name "
    Public Property CodecName() As String
        Get
            Return pvtCodecName
        End Get
        Set(ByVal Value As String)
            pvtCodecName = Value
            ' The label mirrors the stored name at once. ProcessCodecList also assigns through
            ' this property, so a name found in the server's codec list replaces a host-set one.
            lblCodecName.Text = Value
        End Set
    End Property
#End Region

#Region " No connection to server "

    ' Gets/sets whether or not to show/hide the no connect to server message
    Public Property ShowConnectionState() As Boolean
        Get
            Return pvtShowConnectionState
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored before the branch. With it True, the outcome depends on
            ' ConnectedToServer, so turning it on while disconnected draws the overlay
            ' immediately.
            pvtShowConnectionState = Value
            If Value = True Then
                If ConnectedToServer = True Then
                    HideNoConnect()
                Else
                    DrawNoConnect(Me, New EventArgs)
                End If
            Else
                HideNoConnect()
            End If
        End Set
    End Property

#End Region

#Region " Server User Name "

    ' This property sets the user name used to log into the Zephyr server
    Public Property UserName() As String
        Get
            Return pvtUserName
        End Get
        Set(ByVal Value As String)
            pvtUserName = Value
        End Set
    End Property
#End Region

#Region " Server Password "

    ' This property sets the password used to log into the Zephyr server
    Public Property Password() As String
        Get
            Return pvtPassword
        End Get
        Set(ByVal Value As String)
            pvtPassword = Value
        End Set
    End Property
#End Region

#Region " Connected to server "

    ' Setting this property to True logs in to the server and subscribes to the codec

    Public Property ConnectedToServer() As Boolean
        Get
            Return pvtConnectedToServer
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is stored before any command is raised, so a host handler reading
            ' ConnectedToServer during SendCommand already sees the new value.
            pvtConnectedToServer = Value
            If Value = True Then

                ' Login, Subscribe and GetList Codecs are raised in this order, each ending in
                ' CRLF. For example, with user u, password p and CodecID 4 the texts are "Login u
                ' p", "Subscribe 4" and "GetList Codecs". Assigning True again repeats all three.
                HideNoConnect()
                ' Log in to the server
                RaiseEvent SendCommand("Login " & pvtUserName & " " & pvtPassword & vbCrLf)

                'Subscribe to this codec
                RaiseEvent SendCommand("Subscribe " & CodecID.ToString & vbCrLf)

                'Get the names of all the codecs available
                RaiseEvent SendCommand("GetList Codecs" & vbCrLf)

                'Start the is alive timer
                StartIsAlivePoll()

            Else
                ' Disconnecting shows the overlay only when ShowConnectionState asks for it, and
                ' stops state polling. The alive watchdog is left running to expire on its own,
                ' which turns the light red.
                If ShowConnectionState = True Then
                    DrawNoConnect(Me, New EventArgs)
                Else
                    HideNoConnect()
                End If
                StopIsAlivePoll()
            End If

        End Set
    End Property
#End Region

#Region " Full view enabled "
    ' This property sets whether or not the full view will automatically open when a codec control is double clicked

    Public Property FullViewEnabled() As Boolean
        Get
            Return pvtFullViewEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Consulted only by ProcessDblClick. Turning it off stops double-clicks from opening a
            ' detail window but does not close one that is already open.
            pvtFullViewEnabled = Value
        End Set
    End Property
#End Region

#Region " Codec Server "
    ' This property sets the IP address of the Zephyr server
    Private pvtCodecServerIP As String = "127.0.0.1"
    Public Property CodecServerIP() As String
        Get
            Return pvtCodecServerIP
        End Get
        Set(ByVal Value As String)
            pvtCodecServerIP = Value
        End Set
    End Property
#End Region

#Region " Codec ID "
    ' This property sets the Codec server ID
    Private pvtCodecID As Integer = 1
    Public Property CodecID() As Integer
        Get
            Return pvtCodecID
        End Get
        Set(ByVal Value As Integer)
            ' CodecID is placed in every outgoing command and compared with the ID in incoming
            ' CodecState text and codec-list rows. Changing it does not resend Subscribe; that
            ' happens the next time ConnectedToServer is set True.
            pvtCodecID = Value
        End Set
    End Property
#End Region

#Region " Line status visibility "
    Private pvtLineStatsVisible As Boolean = True
    ' Gets/sets the visibility of the line stats (long and short codes on the line)
    Public Property LineStatsVisible() As Boolean
        Get
            Return pvtLineStatsVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Change-only guard: assigning the current value skips both the label updates and the
            ' relayout in PositionControls.
            If pvtLineStatsVisible <> Value Then
                pvtLineStatsVisible = Value
                If Value = True Then
                    lblLine0.Visible = True
                    lblLine1.Visible = True
                    lblLineStat0.Visible = True
                    lblLineStat1.Visible = True
                Else
                    lblLine0.Visible = False
                    lblLine1.Visible = False
                    lblLineStat0.Visible = False
                    lblLineStat1.Visible = False
                End If

                ' Position the label for the codec name
                PositionControls()
            End If
        End Set
    End Property
#End Region

#Region " Codec name visibility "
    Private pvtCodecNameVisible As Boolean = True
    ' Gets/sets whether the codec name is visible
    Public Property CodecNameVisible() As Boolean
        Get
            Return pvtCodecNameVisible
        End Get
        Set(ByVal Value As Boolean)
            ' Same change-only guard as LineStatsVisible, so relayout happens only on a real
            ' toggle.
            If pvtCodecNameVisible <> Value Then
                pvtCodecNameVisible = Value
                If Value = True Then
                    lblCodecName.Visible = True
                Else
                    lblCodecName.Visible = False
                End If

                ' Position the label for the codec name
                PositionControls()

            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Stacks the rows with fixed pixel offsets. The sync row sits at 19 (label) and 21 (light)
    ''' when the name is shown, or at 1 and 3 without it, and the second row sits 17 lower. Line
    ''' stats start 20 below the line-connected label and are 18 apart, and the height ends 6 pixels
    ''' below the last visible item. With the name shown, lblLine0 lands at 56 and lblLine1 at 74,
    ''' so a 13-pixel stat label gives a height of 93.
    ''' </summary>
    Private Sub PositionControls()
        ' Position controls
        If CodecNameVisible = True Then
            ' Move the contents down
            lblReceiveSync.Top = 19
            lblSendSync.Top = 19
            lblLineConnected.Top = 36
            lblIsAlive.Top = 36
            ovlReceiveSync.Top = 21
            ovlSendSync.Top = 21
            ovlLineConnected.Top = 38
            ovlIsAlive.Top = 38
        Else
            ' Move the contents up
            lblReceiveSync.Top = 1
            lblSendSync.Top = 1
            lblLineConnected.Top = 17
            lblIsAlive.Top = 17
            ovlReceiveSync.Top = 3
            ovlSendSync.Top = 3
            ovlLineConnected.Top = 19
            ovlIsAlive.Top = 19

        End If
        If LineStatsVisible = True Then
            lblLine0.Top = lblLineConnected.Top + 20
            lblLine1.Top = lblLine0.Top + 18
            lblLineStat0.Top = lblLine0.Top
            lblLineStat1.Top = lblLine1.Top
            Me.Height = lblLineStat1.Top + lblLineStat1.Height + 6
        Else
            Me.Height = ovlIsAlive.Top + ovlIsAlive.Height + 6
        End If
    End Sub

    ''' <summary>
    ''' Dispatches one server reply by a case-insensitive, invariant-culture prefix match; the first
    ''' matching Case wins and any other text is ignored. Lists are matched on their BeginList
    ''' header, so a list and its rows must arrive as one string.
    ''' </summary>
    Public Sub ParseCommand(ByVal strCommand As String)

        Select Case True
            Case strCommand.StartsWith("CodecState", StringComparison.InvariantCultureIgnoreCase)
                ProcessStateCommand(strCommand)
            Case strCommand.StartsWith("BeginList Autodials", StringComparison.InvariantCultureIgnoreCase)
                ProcessAutodialListCommand(strCommand)
            Case strCommand.StartsWith("BeginList Codecs", StringComparison.InvariantCultureIgnoreCase)
                ProcessCodecList(strCommand)
        End Select

    End Sub

    ''' <summary>
    ''' Forwards a detail-window request to dial an internal autodial entry; for CodecID 2 and entry
    ''' 5 the text is "Autodial 2 Internal 5".
    ''' </summary>
    Private Sub CodecView_AutoDialInternal(ByVal lngToDial As Long) Handles CodecView.AutoDialInternal
        RaiseEvent SendCommand("Autodial " & CodecID.ToString & " Internal " & lngToDial.ToString & vbCrLf)
    End Sub

    ''' <summary>
    ''' Values of zero or below are dropped and not sent. The enum is concatenated as its numeric
    ''' value, so the text reads ChangeSetting, the codec ID, the setting number and the value.
    ''' </summary>
    Private Sub CodecView_ChangeSetting(ByVal Setting As enmFieldType, ByVal intValue As Integer) Handles CodecView.ChangeSetting
        If intValue > 0 Then
            RaiseEvent SendCommand("ChangeSetting " & CodecID.ToString & " " & Setting & " " & intValue.ToString & vbCrLf)
        End If

    End Sub

    ''' <summary>
    ''' Clearing the flag on disposal, whether the user closed the window or ForceClose did, lets
    ''' the next double-click create a new window and stops state from being forwarded to the
    ''' disposed form.
    ''' </summary>
    Private Sub CodecView_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodecView.Disposed
        bolCodecViewIsVisible = False
    End Sub

    ''' <summary>
    ''' The command text carries only the codec ID, in lower case, for example "hangup 3".
    ''' </summary>
    Private Sub CodecView_Hangup(ByVal intLineNum As Integer) Handles CodecView.Hangup
        RaiseEvent SendCommand("hangup " & CodecID.ToString() & vbCrLf)
    End Sub
    Private Sub ProcessStateCommand(ByVal strData As String)
        ' Process the codec state data

        ' If the data has length, the codec is alive
        If strData <> String.Empty Then
            IsAlive(True)
        End If

        strCurrentState = strData

        ' If the codec view is visible, send the data to it
        If bolCodecViewIsVisible Then CodecView.ProcessCurrentState(strData)

        ' Format of data = ','-delimited list of <KEY>=<VALUE> pairs

        ' Iterate through the list of values

        'Example: CodecState 1,TR=1, RE=1,DE=1,EN=1,BI=1,SR=8000,AI=1,AO=1,S1=0,L1=ON- Line 1,S2=0,L2=ON- Line 2,7,VR=0,NE=8,AA=P,ST=B,S3=0,LB=,/0 /0 /0,CC=
        '1,NO-PX=-40 dBm
        Dim strValues() As String
        Dim strParts() As String
        ' RemoveEmptyEntries drops the empty items that a doubled or trailing comma would produce.
        strValues = strData.Split(New Char() {CChar(",")}, StringSplitOptions.RemoveEmptyEntries)

        ' Initial value could be knob setting
        ' This value is prepended with the word CodecState <ID>
        strParts = strValues(0).Split(New Char() {CChar(" ")}, StringSplitOptions.RemoveEmptyEntries)
        Dim intCodecID As Integer
        ' The header needs exactly three space-separated parts and an ID equal to CodecID.
        ' "CodecState 1 DE=2" with CodecID 1 passes, while "CodecState 1" alone, or a header with
        ' ID 2, skips all light and label updates.
        If strParts.GetUpperBound(0) = 2 AndAlso Integer.TryParse(strParts(1), intCodecID) AndAlso intCodecID = CodecID Then
            ' Initial value could be the one used for the receive sync light
            Dim strTempParts(), strKeyValue As String
            Dim iSendSync, iReceiveSync As Integer
            ' Index -1 handles the key/value taken from the header, then 0 onward walks every
            ' comma item. Item 0 is the whole header again: it splits on = into "CodecState 1 DE"
            ' and "2", and that key matches no Case, so it is ignored.
            For i As Integer = -1 To strValues.GetUpperBound(0)
                If i = -1 Then
                    strKeyValue = strParts(2)
                Else
                    strKeyValue = strValues(i)
                End If
                strTempParts = strKeyValue.Split(New Char() {CChar("=")}, StringSplitOptions.RemoveEmptyEntries)
                ' Only items containing exactly one = are used. "LB=" yields one part and an item
                ' with a second = yields three, so both are skipped.
                If strTempParts.GetUpperBound(0) = 1 Then
                    Select Case strTempParts(0).Trim.ToUpper
                        Case "TR"
                        Case "RE"
                        Case "BI"
                        Case "SR"
                        Case "NE"
                        Case "ST"
                        Case "AA"
                        Case "LB"
                        Case "DE" ' Receive sync
                            If Integer.TryParse(strTempParts(1), iReceiveSync) = True Then

                                ' 2 turns the light green and any other integer turns it red; a
                                ' non-numeric value fails TryParse and leaves the previous color.
                                Select Case iReceiveSync
                                    Case 2
                                        ovlReceiveSync.FillColor = Color.Green
                                    Case 1
                                        ovlReceiveSync.FillColor = Color.Red
                                    Case Else
                                        ovlReceiveSync.FillColor = Color.Red
                                End Select
                            End If
                        Case "EN" 'Send Sync
                            If Integer.TryParse(strTempParts(1), iSendSync) = True Then

                                ' Same mapping as receive sync: EN=2 is green, while EN=1 or EN=0
                                ' is red.
                                Select Case iSendSync
                                    Case 2
                                        ovlSendSync.FillColor = Color.Green
                                    Case 1
                                        ovlSendSync.FillColor = Color.Red
                                    Case Else
                                        ovlSendSync.FillColor = Color.Red
                                End Select
                            End If

                        Case "AI" ' Audio input
                        Case "AO" ' Audio output
                        Case "S1"
                        Case "L1"
                            ' L1 fills the first stat label and L2 the second, after
                            ' RemoveExtraSpaces processes the text.
                            lblLineStat0.Text = RemoveExtraSpaces(strTempParts(1))
                        Case "S2"
                        Case "L2"
                            lblLineStat1.Text = RemoveExtraSpaces(strTempParts(1))
                        Case Else
                    End Select
                End If
            Next
        End If


        ' Evaluated after every state message, even one for another codec, using the labels'
        ' current text, so a line keeps its color until new text replaces it. Or does not
        ' short-circuit, so IsLineConnected runs for both labels.
        If IsLineConnected(lblLineStat0.Text) Or IsLineConnected(lblLineStat1.Text) Then
            ovlLineConnected.FillColor = Color.Green
        Else
            ovlLineConnected.FillColor = Color.Red
        End If

    End Sub

    ''' <summary>
    ''' Autodial lists are only forwarded; when no detail window is open they are discarded.
    ''' </summary>
    Private Sub ProcessAutodialListCommand(ByVal strData As String)
        ' Process a GetList Autodials

        ' If the codec view is visible, send the data to it
        If bolCodecViewIsVisible Then
            CodecView.ProcessAutodialList(strData)
        End If

    End Sub

    ''' <summary>
    ''' Each opening creates a new form, sets its CodecID and title, shows it, and then replays
    ''' strCurrentState so that it shows the latest status without waiting for the next poll. And
    ''' does not short-circuit, so all three conditions are evaluated every time.
    ''' </summary>
    Private Sub ProcessDblClick()
        ' Check if the full view is enabled, it isnt already visible, and it
        ' is connected to the server
        If pvtFullViewEnabled = True And bolCodecViewIsVisible = False And ConnectedToServer = True Then
            ' Show the display view

            CodecView = New frmDisplayCodec()
            CodecView.CodecID = CodecID
            CodecView.Text = CodecName

            ShowCodecView()

            ' Give it the current state
            CodecView.ProcessCurrentState(strCurrentState)

        End If
    End Sub

    ''' <summary>
    ''' Sets the visibility flag between Show and Focus; ForceClose, state forwarding and autodial
    ''' forwarding all depend on that flag.
    ''' </summary>
    Private Sub ShowCodecView()
        CodecView.Show()
        bolCodecViewIsVisible = True
        CodecView.Focus()
    End Sub

    ''' <summary>
    ''' Each label's and indicator's double-click goes straight to ProcessDblClick without raising
    ''' DblClick, so the whole surface opens the detail window.
    ''' </summary>
    Private Sub lblCodecName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCodecName.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub ovlSendSync_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ovlSendSync.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblSendSync_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSendSync.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub ovlReceiveSync_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ovlReceiveSync.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblReceiveSync_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReceiveSync.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblIsAlive_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIsAlive.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub ovlIsAlive_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ovlIsAlive.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub ovlLineConnected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ovlLineConnected.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblLineConnected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLineConnected.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblLineStat0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLineStat0.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblLine0_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine0.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblLineStat1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLineStat1.DoubleClick
        ProcessDblClick()
    End Sub

    Private Sub lblLine1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLine1.DoubleClick
        ProcessDblClick()
    End Sub

    ' Debugging aid
    Public Property TestProcessState() As String
        Get
            ' Returns the last stored state text, or empty after the watchdog fired.
            Return strCurrentState
        End Get
        Set(ByVal value As String)

            ' Runs the given text through ProcessStateCommand exactly as a server reply would,
            ' including restarting the alive watchdog.
            ProcessStateCommand(value)

        End Set
    End Property

    Private Sub CodecView_RequestInternalAutodialList() Handles CodecView.RequestInternalAutodialList
        ' The reply, a BeginList Autodials block, comes back through ParseCommand and reaches the
        ' window through ProcessAutodialListCommand.
        RaiseEvent SendCommand("GetList Autodials " & CodecID.ToString & " Internal" & vbCrLf)
    End Sub


    Public Sub ForceClose()
        ' Closes the detail window only if one is open; its Disposed handler then clears the
        ' visibility flag.
        If bolCodecViewIsVisible Then
            CodecView.Close()
        End If
    End Sub

#Region " Codec is alive "
    Private Sub StartIsAlivePoll()

        ' Each tick of timStatPoll raises a CodecState request, so polling continues until
        ' StopIsAlivePoll runs on disconnect.
        timStatPoll.Enabled = True
    End Sub

    Private Sub StopIsAlivePoll()

        timStatPoll.Enabled = False
    End Sub

    Private Sub IsAlive(ByVal bolAlive As Boolean)

        ' True paints the light green and restarts the watchdog. Disabling and then enabling
        ' timIsAlive begins its interval again, so the light turns red only after a full interval
        ' passes with no non-empty state text.
        bolIsAlive = bolAlive
        If bolAlive = True Then
            ovlIsAlive.FillColor = Color.Green

            ' Reset the is alive watchdog timer
            timIsAlive.Enabled = False
            timIsAlive.Enabled = True
        Else
            ovlIsAlive.FillColor = Color.Red
        End If

    End Sub

    Private Sub timStatPoll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStatPoll.Tick
        ' Asks for this codec's state, for example "CodecState 4"; the reply is expected through
        ' ParseCommand, which feeds ProcessStateCommand and rearms the watchdog.
        RaiseEvent SendCommand("CodecState " & CodecID.ToString & vbCrLf)
    End Sub

    Private Sub timIsAlive_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timIsAlive.Tick
        ' Fires once per silence: it disables itself, forgets the stored state so that a new
        ' detail window starts empty, and shows the light red until the next reply.
        timIsAlive.Enabled = False
        strCurrentState = String.Empty
        IsAlive(False)
    End Sub
#End Region

#Region " No server connection Waiting Notification "
    Private Sub DrawNoConnect(ByVal sender As Object, ByVal e As EventArgs)
        ' Re-invokes itself on the thread owning the control when called from another thread, then
        ' returns, so the drawing below runs only on the UI thread.
        If Me.InvokeRequired Then Me.Invoke(New EventHandler(AddressOf DrawNoConnect), New Object() {sender, e}) : Exit Sub

        ' Get the screen shot of the control
        Dim screenImage As Bitmap = New Bitmap(Me.ClientSize.Width, Me.ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' Captures the control as currently painted into a 32-bit ARGB bitmap the size of the
        ' client area.
        Me.DrawToBitmap(screenImage, Me.ClientRectangle)

        ' Create an alpha blended screen shot
        Dim alphaImage As New System.Drawing.Bitmap(Me.ClientSize.Width, Me.ClientSize.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim alpha As Single = 0.3
        Using attributes As New ImageAttributes()
            Dim colorMatrix As New ColorMatrix()
            ' Matrix33 scales each pixel's alpha, so 0.3 makes the capture 30 percent opaque,
            ' while the identity entries keep its colors.
            colorMatrix.Matrix33 = alpha
            attributes.SetColorMatrix(colorMatrix)
            ' The three points give the destination's top-left, top-right and bottom-left corners;
            ' matching the source size copies the capture without scaling or skew.
            Dim points As System.Drawing.PointF() = New PointF(2) {}
            points(0) = New Point(0, 0)
            points(1) = New Point(screenImage.Width, 0)
            points(2) = New Point(0, screenImage.Height)
            Using g As Graphics = Graphics.FromImage(alphaImage)
                g.DrawImage(screenImage, points, New RectangleF(Point.Empty, screenImage.Size), Drawing.GraphicsUnit.Pixel, attributes)

                ' Draw a message to the transparent image.
                Dim Curfont As System.Drawing.Font = New Font("Arial", 11, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                Dim rect As RectangleF = New Rectangle(0, 0, Me.ClientSize.Width, Me.ClientSize.Height)
                Dim format As StringFormat = New StringFormat()
                ' Center the text horizontally
                format.Alignment = StringAlignment.Center
                ' Center the text vertically
                format.LineAlignment = StringAlignment.Center

                ' The message is drawn in opaque black over the faded capture, centered both ways
                ' in the client rectangle.
                g.DrawString("No connection to server", Curfont, Brushes.Black, rect, format)
                Curfont.Dispose()
                format.Dispose()
            End Using
        End Using

        screenImage.Dispose()

        ' Work with the transparent image set the size of the pbxWaiting to fit the entire Me
        pbxWaiting.Size = Me.Size
        ' The previous overlay image is disposed before the new one is assigned, so repeated calls
        ' do not accumulate bitmaps.
        If pbxWaiting.Image IsNot Nothing Then pbxWaiting.Image.Dispose()
        pbxWaiting.Image = alphaImage

        ' Show the pbxWaiting in full size
        pbxWaiting.Show()
        ' BringToFront places the overlay above the labels and lights, so it covers the whole
        ' control.
        pbxWaiting.BringToFront()

    End Sub

    ''' <summary>
    ''' Hides the overlay and sends it back; its last image stays assigned until the next
    ''' DrawNoConnect replaces it.
    ''' </summary>
    Private Sub HideNoConnect()
        ' Hide the pbxWaiting
        pbxWaiting.SendToBack()
        pbxWaiting.Hide()
    End Sub
#End Region

#Region " Load Codec "
    ''' <summary>
    ''' Expects more than two CRLF-separated rows. BeginList, EndList and Avail rows are skipped
    ''' with case-sensitive prefix checks, and every other row is split on tabs, with column 1 as
    ''' the ID and column 2 as the name. For the row "x&lt;TAB&gt;3&lt;TAB&gt;Studio B" and CodecID
    ''' 3, CodecName becomes "Studio B" and the search stops. Without a match the name is unchanged.
    ''' </summary>
    Private Sub ProcessCodecList(ByVal strData As String)
        ' Looking for the codec number and its name

        Dim strRows() As String = strData.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        If strRows.GetUpperBound(0) > 1 Then
            Dim strParts() As String
            For Each strRow As String In strRows
                Select Case True
                    Case strRow.StartsWith("BeginList") ' Nothing to do
                    Case strRow.StartsWith("EndList") ' Nothing to do
                    Case strRow.StartsWith("Avail") ' Nothing to do
                    Case Else
                        ' Parse!
                        strParts = strRow.Split(New Char() {ControlChars.Tab}, StringSplitOptions.None)
                        Dim intCodecID As Integer
                        If strParts.GetUpperBound(0) > 1 AndAlso Integer.TryParse(strParts(1), intCodecID) AndAlso intCodecID = CodecID Then
                            CodecName = strParts(2)
                            Exit For
                        End If


                End Select
            Next

        End If

    End Sub
#End Region

#Region " XML In "
    ' Make a public method available which can be called directly
    ' or called by the event (which is raised by another container control
    ' when it gets an XML message)
    Public Sub IngestXML(ByVal strData As String)
        ' Applies the XML to this instance through the private overload.
        IngestXML(Me, strData)
    End Sub
    ''' <summary>
    ''' Applies the children of the first top-level Control element, matching tag names
    ''' case-insensitively; Type, Caption, Width, Height and unknown tags change nothing. Numbers go
    ''' through Val, so "&amp;HFF" gives 255, matching the hex form ToXML writes. Any exception,
    ''' from malformed XML or from CBool on text such as "yes", is swallowed, and properties applied
    ''' before it keep their new values.
    ''' </summary>
    Private Sub IngestXML(ByVal source As CodecControlInterop, ByVal strData As String)
        Dim xmlData As New Xml.XmlDocument
        ' With no resolver, external DTDs or entities referenced by the text are not fetched while
        ' loading.
        xmlData.XmlResolver = Nothing

        Try
            ' Load the XML
            xmlData.LoadXml(strData)

            ' Only process the expected control type ...
            Dim xmlControl As System.Xml.XmlElement
            For Each xmlControl In xmlData

                If xmlControl.Name = "Control" Then

                    ' Generic control properties
                    Dim xmlProperty As System.Xml.XmlElement
                    For Each xmlProperty In xmlControl
                        With source
                            Select Case xmlProperty.Name.ToLower
                                Case "type"
                                    ' The contexts type doesnt have to be read, but it could be wrong
                                Case "name"
                                    .VB6Tag = Trim(xmlProperty.InnerText)
                                Case "caption"

                                Case "top"
                                    ' Top and Left arrive in twips and are converted with the
                                    ' current DPI; at 96 DPI a Top of 1440 puts the control at 96
                                    ' pixels.
                                    Me.Top = TwipsToPixelsV(Me, CInt(Val(xmlProperty.InnerText)))
                                Case "left"
                                    Me.Left = TwipsToPixelsH(Me, CInt(Val(xmlProperty.InnerText)))
                                Case "width"

                                Case "height"

                                    ' Generic control properties
                                Case "backcolor"
                                    ' Going through BackgroundColor recolors the name label too,
                                    ' whereas forecolor sets the base ForeColor directly.
                                    Me.BackgroundColor = CInt(Val(xmlProperty.InnerText))
                                Case "forecolor"
                                    Me.ForeColor = ActiveXControlHelpers.GetColorFromOleColor(CInt(Val(xmlProperty.InnerText)))
                                Case "border"
                                    Select Case xmlProperty.InnerText.Trim.ToLower
                                        Case "none"
                                            ' The text is trimmed and lowercased, so "3D", "3d"
                                            ' and " Flat " all match; any other value leaves
                                            ' BorderStyle unchanged, unlike the Border property,
                                            ' which falls back to None.
                                            Me.BorderStyle = Windows.Forms.BorderStyle.None
                                        Case "flat"
                                            Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                                        Case "3d"
                                            Me.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                                    End Select

                                    ' Codec properties
                                Case "codecserverip"
                                    CodecServerIP = xmlProperty.InnerText
                                Case "codecid"
                                    CodecID = CInt(Val(xmlProperty.InnerText))
                                Case "username"
                                    UserName = xmlProperty.InnerText
                                Case "password"
                                    Password = xmlProperty.InnerText
                                Case "linestatsvisible"
                                    ' CBool accepts the "True" and "False" text that ToXML writes;
                                    ' these setters relayout only when the value actually changes.
                                    LineStatsVisible = CBool(xmlProperty.InnerText)
                                Case "codecnamevisible"
                                    CodecNameVisible = CBool(xmlProperty.InnerText)

                            End Select
                        End With
                    Next
                    ' Only the first Control element is applied; any later ones are not read.
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " XML Out "
    ''' <summary>
    ''' Returns the settings as the outer XML of a single Control element, the form IngestXML reads
    ''' back.
    ''' </summary>
    Public Function ToXML() As String
        Return ToXML(Me).OuterXml
    End Function

    ''' <summary>
    ''' Children are written in a fixed order: Type, Name, Caption, the two colors, Border, Width,
    ''' Height, Top, Left, then the codec settings. Positions and sizes are in twips.
    ''' </summary>
    Private Function ToXML(ByVal source As CodecControlInterop) As System.Xml.XmlElement
        ' Return the object's properties as an XML string
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlProperty As System.Xml.XmlNode

        Dim xmlControl As System.Xml.XmlElement = xmlDoc.CreateElement("Control")
        With source

            xmlProperty = xmlDoc.CreateElement("Type")
            xmlProperty.InnerText = "CodecControl"
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("Name")
            ' Name prefers VB6Tag, then the Windows Forms Tag, then CodecName, so a control
            ' restored by IngestXML keeps the name it was loaded with.
            If .VB6Tag <> String.Empty Then
                xmlProperty.InnerText = .VB6Tag
            ElseIf .Tag <> String.Empty Then
                xmlProperty.InnerText = CStr(.Tag)
            Else
                xmlProperty.InnerText = .CodecName
            End If
            xmlControl.AppendChild(xmlProperty)

            ' Generic Control Properties
            xmlProperty = xmlDoc.CreateElement("Caption")
            xmlProperty.InnerText = .CodecName
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("BackColor")
            ' Colors are written as VB hex literals of the OLE value; for example, 255 becomes
            ' "&HFF", which Val in IngestXML turns back into 255.
            xmlProperty.InnerText = "&H" & Hex(.BackgroundColor)
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("ForeColor")
            xmlProperty.InnerText = "&H" & Hex(.ForegroundColor)
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("Border")
            ' *** Changed in ver 2.86 to accomodate all ...
            Select Case BorderStyle
                Case Windows.Forms.BorderStyle.None
                    xmlProperty.InnerText = "None"
                Case Windows.Forms.BorderStyle.FixedSingle
                    xmlProperty.InnerText = "Flat"
                Case Windows.Forms.BorderStyle.Fixed3D
                    xmlProperty.InnerText = "3D"
            End Select

            ' *** Changed in ver 2.86 which firstly added Height
            ' *** and secondly changed the Width to PixelToTwips
            xmlControl.AppendChild(xmlProperty)
            xmlProperty = xmlDoc.CreateElement("Width")
            ' *** Changed in ver 2.66
            xmlProperty.InnerText = PixelsToTwipsH(Me, .Width).ToString
            xmlControl.AppendChild(xmlProperty)
            xmlProperty = xmlDoc.CreateElement("Height")
            ' *** Changed in ver 2.66
            xmlProperty.InnerText = PixelsToTwipsV(Me, .Height).ToString
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("Top")
            ' *** Changed in ver 2.66
            xmlProperty.InnerText = PixelsToTwipsV(Me, .Top).ToString
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("Left")
            ' *** Changed in ver 2.66
            xmlProperty.InnerText = PixelsToTwipsH(Me, .Left).ToString
            xmlControl.AppendChild(xmlProperty)

            ' Control specific Control Properties

            xmlProperty = xmlDoc.CreateElement("CodecServerIP")
            xmlProperty.InnerText = CodecServerIP
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("CodecID")
            xmlProperty.InnerText = CStr(CodecID)
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("UserName")
            xmlProperty.InnerText = UserName
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("Password")
            xmlProperty.InnerText = Password
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("LineStatsVisible")
            ' CStr of a Boolean gives "True" or "False", which CBool accepts when the layout is
            ' read back.
            xmlProperty.InnerText = CStr(LineStatsVisible)
            xmlControl.AppendChild(xmlProperty)

            xmlProperty = xmlDoc.CreateElement("CodecNameVisible")
            xmlProperty.InnerText = CStr(CodecNameVisible)
            xmlControl.AppendChild(xmlProperty)


        End With

        ' The element is attached to its owning document before being returned; the public ToXML
        ' uses only its OuterXml.
        xmlDoc.AppendChild(xmlControl)

        Return xmlControl
    End Function
#End Region

#Region " Conversion Functions "
    ''' <summary>
    ''' A temporary Graphics supplies the DPI and is disposed after reading it. 720 twips at 96 DPI
    ''' gives 48 pixels, and CInt rounds to the nearest value with ties to even.
    ''' </summary>
    Private Function TwipsToPixelsH(ByVal host As Windows.Forms.Control, ByVal twips As Integer) As Integer
        ' 1440 twips per inch horizontally
        Dim d As Double
        With host.CreateGraphics
            d = CDbl(twips) / 1440 * .DpiX
            .Dispose()
        End With
        Return CInt(d)
    End Function

    ''' <summary>
    ''' The reverse of TwipsToPixelsH: pixels times 1440 divided by DpiX, so 96 pixels gives 1440
    ''' twips at 96 DPI and 1152 at 120 DPI.
    ''' </summary>
    Private Function PixelsToTwipsH(ByVal host As Windows.Forms.Control, ByVal pixels As Integer) As Integer
        ' 1440 twips per inch horizontally
        Dim d As Double
        With host.CreateGraphics
            d = CDbl(pixels * 1440) / .DpiX
            .Dispose()
        End With
        Return CInt(d)
    End Function

    ''' <summary>
    ''' Same as TwipsToPixelsH but uses the vertical DPI, for Top values read from XML.
    ''' </summary>
    Private Function TwipsToPixelsV(ByVal host As Windows.Forms.Control, ByVal twips As Integer) As Integer
        ' 1440 twips per inch vertically
        Dim d As Double
        With host.CreateGraphics
            d = CDbl(twips) / 1440 * .DpiY
            .Dispose()
        End With
        Return CInt(d)
    End Function

    ''' <summary>
    ''' Same as PixelsToTwipsH but uses the vertical DPI, for Height and Top in ToXML.
    ''' </summary>
    Private Function PixelsToTwipsV(ByVal host As Windows.Forms.Control, ByVal pixels As Integer) As Integer
        ' 1440 twips per inch vertically
        Dim d As Double
        With host.CreateGraphics
            d = CDbl(pixels * 1440) / .DpiY
            .Dispose()
        End With
        Return CInt(d)
    End Function
#End Region

#Region " Passthrough click events "

    ''' <summary>
    ''' Every label and light forwards its Click as the control's parameterless Click, so the host
    ''' gets one event wherever on the surface the user clicked.
    ''' </summary>
    Private Sub lblCodecName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCodecName.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblReceiveSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReceiveSync.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblLineConnected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLineConnected.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblSendSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSendSync.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblIsAlive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIsAlive.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblLine0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLine0.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLine1.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblLineStat0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLineStat0.Click
        RaiseEvent Click()
    End Sub

    Private Sub lblLineStat1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLineStat1.Click
        RaiseEvent Click()
    End Sub

    Private Sub ovlReceiveSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ovlReceiveSync.Click
        RaiseEvent Click()
    End Sub

    Private Sub ovlSendSync_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ovlSendSync.Click
        RaiseEvent Click()
    End Sub

    Private Sub ovlLineConnected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ovlLineConnected.Click
        RaiseEvent Click()
    End Sub

    Private Sub ovlIsAlive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ovlIsAlive.Click
        RaiseEvent Click()
    End Sub


#End Region

#Region " Location changed function to redraw lights"
    ''' <summary>
    ''' Runs each time the control moves, calling ResumePaint(True) on all four indicator lights.
    ''' </summary>
    Private Sub CodecControlInterop_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        'Call this function to correct any redrawing errors
        ovlIsAlive.ResumePaint(True)
        ovlLineConnected.ResumePaint(True)
        ovlReceiveSync.ResumePaint(True)
        ovlSendSync.ResumePaint(True)
    End Sub
#End Region

#Region " Border Style "
    ' *** Added in version 2.86 ***
    Public Property Border() As String
        Get
            ' Exposes BorderStyle to COM as text, using the same "None", "Flat" and "3D" strings
            ' that the XML uses.
            Select Case BorderStyle
                Case Windows.Forms.BorderStyle.Fixed3D
                    Return "3D"
                Case Windows.Forms.BorderStyle.FixedSingle
                    Return "Flat"
                Case Windows.Forms.BorderStyle.None
                    Return "None"
                Case Else
                    Return "None"
            End Select

        End Get
        Set(ByVal value As String)
            ' Matching here is exact and case-sensitive, so "3d" or "flat" fall to Case Else and
            ' clear the border, whereas IngestXML lowercases the value first.
            Select Case value
                Case "None"
                    BorderStyle = Windows.Forms.BorderStyle.None
                Case "Flat"
                    BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                Case "3D"
                    BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                Case Else
                    BorderStyle = Windows.Forms.BorderStyle.None
            End Select
        End Set
    End Property
#End Region

#End Region

End Class
