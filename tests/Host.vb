Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host's side of the control: it keeps every command the control raises and counts the
''' Click and DblClick events, as a VB6 form's handlers would.
''' </summary>
Friend Class Host
    Implements IDisposable

    Public WithEvents Codec As New CodecControlInterop()
    Public ReadOnly Sent As New List(Of String)
    Public Clicks, DblClicks As Integer

    Private Sub Codec_SendCommand(ByVal strData As String) Handles Codec.SendCommand
        Sent.Add(strData)
    End Sub

    Private Sub Codec_Click() Handles Codec.Click
        Clicks += 1
    End Sub

    Private Sub Codec_DblClick() Handles Codec.DblClick
        DblClicks += 1
    End Sub

    ''' <summary>
    ''' Connects, then double-clicks the codec name the way a user opens the detail window.
    ''' </summary>
    Public Function OpenView() As frmDisplayCodec
        Codec.ConnectedToServer = True
        User.DoubleClick(Codec.lblCodecName)
        Return Views.Single()
    End Function

    Public Shared Function Views() As frmDisplayCodec()
        Return Application.OpenForms.OfType(Of frmDisplayCodec)().ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Codec.ForceClose()
        Codec.Dispose()
    End Sub
End Class

''' <summary>
''' What the user's mouse, the focus and the clock do: each raises the event the control itself would get.
''' </summary>
Friend Module User
    Private Sub Raise(ByVal target As Object, ByVal method As String, ByVal arg As Object)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {arg})
    End Sub

    Public Sub Click(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub DoubleClick(ByVal target As Control)
        Raise(target, "OnDoubleClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A click or double-click at a point of the control's surface, which its shape container covers.
    ''' </summary>
    Public Sub MouseAt(ByVal target As Control, ByVal pt As Point, ByVal clicks As Integer)
        Raise(target, If(clicks = 2, "OnMouseDoubleClick", "OnMouseClick"), New MouseEventArgs(MouseButtons.Left, clicks, pt.X, pt.Y, 0))
    End Sub

    ''' <summary>
    ''' The focus arriving, as the window's WM_SETFOCUS message.
    ''' </summary>
    Public Sub GiveFocus(ByVal target As Control)
        Raise(target, "WndProc", Message.Create(target.Handle, Win32Messages.WM_SETFOCUS, IntPtr.Zero, IntPtr.Zero))
    End Sub

    Public Sub LoseFocus(ByVal target As Control)
        Raise(target, "OnLostFocus", EventArgs.Empty)
    End Sub

    Public Sub Tick(ByVal timer As Timer)
        Raise(timer, "OnTick", EventArgs.Empty)
    End Sub
End Module
