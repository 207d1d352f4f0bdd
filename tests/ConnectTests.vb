Public Class ConnectTests

    <Fact>
    Public Sub ConnectingLogsInSubscribesAndAsksForTheCodecList()
        Using control As New CodecControlInterop()
            Dim sent As New List(Of String)
            AddHandler control.SendCommand, Sub(text) sent.Add(text)

            control.ConnectedToServer = True

            Assert.Equal({"Login Admin Admin" & vbCrLf, "Subscribe 1" & vbCrLf, "GetList Codecs" & vbCrLf}, sent)
        End Using
    End Sub

End Class
