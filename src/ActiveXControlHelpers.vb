Imports System.Reflection

''' <summary>
''' What an ActiveX host needs from a Windows Forms user control: OLE colours and the focus events
''' a VB6 form expects.
''' </summary>
Friend Module ActiveXControlHelpers

    ''' <summary>
    ''' OLE colour integer (as VB6 stores it, system colours included) to a Color.
    ''' </summary>
    Friend Function GetColorFromOleColor(ByVal oleColor As Integer) As Color
        Return ColorTranslator.FromOle(oleColor)
    End Function

    Friend Function GetOleColorFromColor(ByVal value As Color) As Integer
        Return ColorTranslator.ToOle(value)
    End Function

    ''' <summary>
    ''' A user control that hands its focus on to one of its own children (as when tabbed into)
    ''' gets only LostFocus; this raises its GotFocus as well, since the focus is still inside it.
    ''' </summary>
    Friend Sub HandleFocus(ByVal uc As UserControl)
        If uc.ContainsFocus Then
            GetType(Control).GetMethod("OnGotFocus", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(uc, New Object() {EventArgs.Empty})
        End If
    End Sub

    ''' <summary>
    ''' Hooks handler to the LostFocus of ctl and of every control inside it, so focus leaving any
    ''' child reaches it.
    ''' </summary>
    Friend Sub WireUpHandlers(ByVal ctl As Control, ByVal handler As EventHandler)
        AddHandler ctl.LostFocus, handler
        For Each child As Control In ctl.Controls
            WireUpHandlers(child, handler)
        Next
    End Sub

End Module
