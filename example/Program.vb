' The part of a VB6 host that the control needs: a form holding one CodecControlInterop, and the
' connection to the codec server that the host owns. Commands the control raises go out on it;
' replies come back through ParseCommand.
'
' Usage: ExampleHost [CodecServerIP] [CodecID] [port]    (defaults: the control's own, port 7100)

Imports System.IO
Imports System.Net.Sockets

Module Program
    Sub Main(ByVal args() As String)
        Application.Run(New HostForm(args))
    End Sub
End Module

Public Class HostForm
    Inherits Form

    Private WithEvents Codec As New CodecControlInterop.CodecControlInterop()
    Private ReadOnly Port As Integer = 7100
    Private Connection As TcpClient
    Private Writer As StreamWriter

    Public Sub New(ByVal args() As String)
        If args.Length > 0 Then Codec.CodecServerIP = args(0)
        If args.Length > 1 Then Codec.CodecID = CInt(args(1))
        If args.Length > 2 Then Port = CInt(args(2))
        Text = "Codec host"
        Codec.Location = New Point(8, 8)
        Codec.ShowConnectionState = True
        Controls.Add(Codec)
        ClientSize = New Size(Codec.Right + 8, Codec.Bottom + 8)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        Try
            Connection = New TcpClient(Codec.CodecServerIP, Port)
        Catch ex As SocketException
            Codec.ConnectedToServer = False
            Return
        End Try
        Writer = New StreamWriter(Connection.GetStream()) With {.AutoFlush = True}
        Dim reader As New Threading.Thread(AddressOf ReadReplies) With {.IsBackground = True}
        reader.Start(New StreamReader(Connection.GetStream()))
        Codec.ConnectedToServer = True
    End Sub

    Private Sub Codec_SendCommand(ByVal strData As String) Handles Codec.SendCommand
        If Writer Is Nothing Then Return
        Try
            Writer.Write(strData)
        Catch ex As IOException
            Codec.ConnectedToServer = False
        End Try
    End Sub

    ''' <summary>
    ''' Hands each reply to the control on the UI thread, a BeginList ... EndList block as one text.
    ''' </summary>
    Private Sub ReadReplies(ByVal state As Object)
        Dim reader As StreamReader = DirectCast(state, StreamReader)
        Dim block As String = Nothing
        Try
            Dim line As String = reader.ReadLine()
            Do While line IsNot Nothing
                If line.StartsWith("BeginList") Then block = String.Empty
                If block Is Nothing Then
                    Deliver(line)
                Else
                    block &= line & vbCrLf
                    If line.StartsWith("EndList") Then Deliver(block) : block = Nothing
                End If
                line = reader.ReadLine()
            Loop
        Catch ex As IOException
        Catch ex As ObjectDisposedException
        End Try
        ' Nothing: the host itself closed the connection.
        If Connection IsNot Nothing Then BeginInvoke(Sub() Codec.ConnectedToServer = False)
    End Sub

    Private Sub Deliver(ByVal message As String)
        BeginInvoke(Sub() Codec.ParseCommand(message))
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        Codec.ForceClose()
        Dim closing As TcpClient = Connection
        Connection = Nothing
        If closing IsNot Nothing Then closing.Close()
        MyBase.OnFormClosing(e)
    End Sub
End Class
