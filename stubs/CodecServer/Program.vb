' Stand-in for the codec server. The real server commands broadcast codecs over their own links, so
' it is not rebuilt here: this console program keeps a few codecs and their autodial entries (from
' codecs.txt or a file named on the command line) and the state that each command changes, and
' answers every client on 127.0.0.1 in the text protocol that the control reads.
'
' Usage: CodecServer [port] [data file]    (defaults: 7100, codecs.txt beside the program)

Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Module Program

    Public Const DefaultPort As Integer = 7100

    ''' <summary>
    ''' A codec's settings and line state; an autodial entry uses the settings alone.
    ''' </summary>
    Private Class Codec
        Public ID As Integer
        Public Name As String
        Public Settings(3) As Integer ' Transmit, Receive, Bitrate, SampleRate
        Public ReceiveSync As Integer = 1
        Public SendSync As Integer = 1
        Public Line1 As String = "Ready"
        Public Line2 As String = "Ready"
        Public Autodials As New List(Of Codec)
        Public Subscribers As New List(Of Client)

        Public Function StateLine() As String
            Return String.Format("CodecState {0} TR={1},RE={2},BI={3},SR={4},DE={5},EN={6},L1={7},L2={8}",
                                 ID, Settings(0), Settings(1), Settings(2), Settings(3), ReceiveSync, SendSync, Line1, Line2)
        End Function
    End Class

    Private Class Client
        Public Writer As StreamWriter

        Public Sub Send(ByVal text As String)
            SyncLock Me
                Try
                    Writer.Write(text & vbCrLf)
                    Writer.Flush()
                Catch ex As IOException
                End Try
            End SyncLock
        End Sub
    End Class

    Private ReadOnly Codecs As New List(Of Codec)

    ' enmFieldType's numbers (Receiver 0, Transmitter 1, Bitrates 2, SampleRates 3) to Settings' index.
    Private ReadOnly FieldToSetting() As Integer = {1, 0, 2, 3}

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), DefaultPort)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppContext.BaseDirectory, "codecs.txt"))
        LoadCodecs(dataFile)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Codec server stand-in on 127.0.0.1:{0} with {1} codecs", port, Codecs.Count)
        Do
            Dim socket As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Threading.Thread(Sub() Serve(socket)) With {.IsBackground = True}
            worker.Start()
        Loop
    End Sub

    Private Sub LoadCodecs(ByVal dataFile As String)
        For Each line As String In File.ReadAllLines(dataFile)
            Dim f() As String = line.Split(ControlChars.Tab)
            If f.Length < 7 OrElse line.StartsWith("#") Then Continue For
            Dim entry As New Codec With {.ID = Integer.Parse(f(1)), .Name = f(2)}
            For i As Integer = 0 To 3
                entry.Settings(i) = Integer.Parse(f(3 + i))
            Next
            If f(0) = "Codec" Then
                Codecs.Add(entry)
            ElseIf f(0) = "Autodial" AndAlso Codecs.Count > 0 Then
                Codecs(Codecs.Count - 1).Autodials.Add(entry)
            End If
        Next
    End Sub

    Private Sub Serve(ByVal socket As TcpClient)
        Dim client As New Client With {.Writer = New StreamWriter(socket.GetStream())}
        Using reader As New StreamReader(socket.GetStream())
            Try
                Dim line As String = reader.ReadLine()
                Do While line IsNot Nothing
                    If line.Trim <> String.Empty Then
                        SyncLock Codecs
                            Handle(client, line.Trim)
                        End SyncLock
                    End If
                    line = reader.ReadLine()
                Loop
            Catch ex As IOException
            End Try
        End Using
        SyncLock Codecs
            For Each c As Codec In Codecs
                c.Subscribers.Remove(client)
            Next
        End SyncLock
        socket.Close()
    End Sub

    ''' <summary>
    ''' Answers one command; a command that changes a codec sends its new state to its subscribers.
    ''' </summary>
    Private Sub Handle(ByVal client As Client, ByVal line As String)
        Dim w() As String = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim command As String = w(0).ToLower
        Dim idAt As Integer = If(command = "getlist", 2, 1)
        Dim codec As Codec = If(w.Length > idAt, Codecs.Find(Function(c) c.ID.ToString = w(idAt)), Nothing)
        Dim number, value As Integer

        Select Case True
            Case command = "login" AndAlso w.Length = 3
                client.Send("Login " & w(1) & " accepted")
            Case command = "getlist" AndAlso w.Length = 2 AndAlso w(1).ToLower = "codecs"
                Dim list As New List(Of String) From {"BeginList Codecs", "Avail" & vbTab & "ID" & vbTab & "Name"}
                For Each c As Codec In Codecs
                    list.Add("1" & vbTab & c.ID & vbTab & c.Name)
                Next
                list.Add("EndList")
                client.Send(String.Join(vbCrLf, list))
            Case codec Is Nothing
                client.Send("Error unknown codec or command: " & line)
            Case command = "getlist" AndAlso w.Length = 4 AndAlso w(1).ToLower = "autodials" AndAlso w(3).ToLower = "internal"
                Dim list As New List(Of String) From {"BeginList Autodials " & codec.ID & " Internal",
                    String.Join(vbTab, "Avail", "ID", "Name", "Transmit", "Receive", "Bitrate", "SampleRate")}
                For Each a As Codec In codec.Autodials
                    list.Add(String.Join(vbTab, "1", a.ID, a.Name, a.Settings(0), a.Settings(1), a.Settings(2), a.Settings(3)))
                Next
                list.Add("EndList")
                client.Send(String.Join(vbCrLf, list))
            Case command = "subscribe" AndAlso w.Length = 2
                If Not codec.Subscribers.Contains(client) Then codec.Subscribers.Add(client)
                client.Send("Subscribed " & codec.ID)
            Case command = "codecstate" AndAlso w.Length = 2
                client.Send(codec.StateLine())
            Case command = "autodial" AndAlso w.Length = 4 AndAlso w(2).ToLower = "internal" AndAlso
                 codec.Autodials.Exists(Function(a) a.ID.ToString = w(3))
                Dim entry As Codec = codec.Autodials.Find(Function(a) a.ID.ToString = w(3))
                entry.Settings.CopyTo(codec.Settings, 0)
                codec.Line1 = "Connected to " & entry.Name
                codec.ReceiveSync = 2
                codec.SendSync = 2
                Changed(codec)
            Case command = "changesetting" AndAlso w.Length = 4 AndAlso Integer.TryParse(w(2), number) AndAlso
                 number >= 0 AndAlso number <= 3 AndAlso Integer.TryParse(w(3), value)
                codec.Settings(FieldToSetting(number)) = value
                Changed(codec)
            Case command = "hangup" AndAlso w.Length = 2
                codec.Line1 = "Ready"
                codec.Line2 = "Ready"
                codec.ReceiveSync = 1
                codec.SendSync = 1
                Changed(codec)
            Case Else
                client.Send("Error unknown codec or command: " & line)
        End Select
    End Sub

    Private Sub Changed(ByVal codec As Codec)
        For Each subscriber As Client In codec.Subscribers
            subscriber.Send(codec.StateLine())
        Next
    End Sub

End Module
