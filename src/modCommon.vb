''' <summary>
''' Shared helpers that tidy status text and decide from a line's status text whether it counts as
''' connected.
''' </summary>
Module modCommon

    Friend Function RemoveExtraSpaces(ByVal strData As String) As String
        Dim strResult As String = strData
        ' A single Replace leaves runs behind, for example three spaces become two, so the loop
        ' repeats until no double space remains.
        Do While strResult.Contains("  ")
            strResult = strResult.Replace("  ", " ")
        Loop
        Return strResult
    End Function

    Friend Function IsLineConnected(ByVal strStatus As String) As Boolean
        Dim lineConnected As Boolean = False
        ' Matching is on the trimmed, lower-cased text; Nothing throws inside the Try and gives False.
        Try
            Dim lwStatus = strStatus.Trim.ToLower
            ' Cases are tested in order and the first true one wins; any other non-empty text,
            ' such as "connected", counts as connected.
            Select Case True
                Case lwStatus = String.Empty : lineConnected = False
                Case lwStatus.StartsWith("ready") : lineConnected = False
                Case lwStatus.StartsWith("disconnect") : lineConnected = False
                Case lwStatus.StartsWith("initializing") : lineConnected = False
                Case lwStatus.StartsWith("inactive") : lineConnected = False
                Case lwStatus.StartsWith("spid pending") : lineConnected = False
                Case lwStatus.StartsWith("disconnected") : lineConnected = False
                Case lwStatus.StartsWith("zephyr error") : lineConnected = False
                Case Else : lineConnected = True
            End Select
        Catch ex As Exception
            lineConnected = False
        End Try
        Return lineConnected
    End Function



End Module
