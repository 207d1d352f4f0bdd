Imports Microsoft.Win32

''' <summary>
''' The registry entries beyond those the COM registration tool writes, which make a class an
''' ActiveX control that VB6 lists among its components.
''' </summary>
Friend Module ComRegistration

    ' OLEMISC flags: RECOMPOSEONRESIZE, CANTLINKINSIDE, INSIDEOUT, ACTIVATEWHENVISIBLE,
    ' SETCLIENTSITEFIRST.
    Private Const MISC_STATUS As Integer = &H1 Or &H10 Or &H80 Or &H100 Or &H20000

    ''' <summary>
    ''' Format "B" gives the GUID in braces with hyphens, and ToUpper turns its hex letters to
    ''' capitals, so the key is CLSID\{...} in the same form the tests open.
    ''' </summary>
    Private Function ClassKeyName(ByVal t As Type) As String
        Return "CLSID\" & t.GUID.ToString("B").ToUpper
    End Function

    Friend Sub RegisterControl(ByVal t As Type)
        Using classKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(ClassKeyName(t))
            ' An empty Control subkey is what marks the class as an ActiveX control, so it is
            ' closed at once with nothing written under it.
            classKey.CreateSubKey("Control").Close()

            Using miscKey As RegistryKey = classKey.CreateSubKey("MiscStatus")
                miscKey.SetValue("", "0")
                Using aspectKey As RegistryKey = miscKey.CreateSubKey("1")
                    ' The flags go under aspect 1 (content) as decimal text: 1 + 16 + 128 + 256 +
                    ' 131072 gives "131473".
                    aspectKey.SetValue("", MISC_STATUS.ToString)
                End Using
            End Using

            Using typeLibKey As RegistryKey = classKey.CreateSubKey("TypeLib")
                ' The assembly must carry a GuidAttribute; without one the DirectCast gives
                ' Nothing and reading Value throws.
                typeLibKey.SetValue("", "{" & DirectCast(Attribute.GetCustomAttribute(t.Assembly, GetType(Runtime.InteropServices.GuidAttribute)), Runtime.InteropServices.GuidAttribute).Value.ToUpper & "}")
            End Using

            Dim ver As Version = t.Assembly.GetName().Version
            Using versionKey As RegistryKey = classKey.CreateSubKey("Version")
                versionKey.SetValue("", ver.Major & "." & ver.Minor)
            End Using
        End Using
    End Sub

    Friend Sub UnregisterControl(ByVal t As Type)
        Using classKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(ClassKeyName(t), True)
            If classKey Is Nothing Then Return
            For Each name As String In New String() {"Control", "MiscStatus", "TypeLib", "Version"}
                ' With False, a subkey that is already gone raises no error, so unregistering
                ' twice does not fail; the CLSID key itself is left in place.
                classKey.DeleteSubKeyTree(name, False)
            Next
        End Using
    End Sub

End Module
