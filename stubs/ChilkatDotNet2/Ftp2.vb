' Stand-in for the commercial FTP component (Chilkat.Ftp2 in ChilkatDotNet2.dll) that the
' program was written against, which no package registry serves. It does real FTP through
' the public FluentFTP library and has only the members the program calls, written from the
' way the program uses them.
'
' UnlockComponent stays a licence check: it accepts no key and returns False unless a test's
' own code has set the shared switch Ftp2.TestUnlock to True. While locked, Connect fails
' (ConnectFailReason 1) and so every later call fails too.
'
' ConnectFailReason: 0 = connected and logged in, 1 = component locked, 2 = could not reach
' the server (refused, unreachable, timed out), 3 = other failure while connecting,
' 301 = the server refused the login (e.g. 530 reply).
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports FluentFTP
Imports FluentFTP.Exceptions

Namespace Chilkat

    Public Class Ftp2

        ''' <summary>The only way to unlock; set by tests, never by this class.</summary>
        Public Shared TestUnlock As Boolean = False

        Private m_unlocked As Boolean = False
        Private m_ascii As Boolean = False
        Private m_client As FtpClient
        Private ReadOnly m_session As New StringBuilder()

        Public Property Hostname As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""
        Public Property Port As Integer = 21
        Public Property Passive As Boolean = True
        Public Property ConnectTimeout As Integer = 30
        Public Property IdleTimeoutMs As Integer = 60000
        Public Property KeepSessionLog As Boolean = False
        Public ReadOnly Property ConnectFailReason As Integer = 0
        Public ReadOnly Property LastErrorText As String = ""

        Public ReadOnly Property SessionLog As String
            Get
                Return m_session.ToString()
            End Get
        End Property

        Public Function UnlockComponent(code As String) As Boolean
            m_unlocked = TestUnlock
            Return Finish("UnlockComponent", m_unlocked, "Component is locked: no unlock code is accepted.")
        End Function

        Public Sub SetTypeAscii()
            m_ascii = True
            If m_client IsNot Nothing Then ApplyDataType()
            Finish("SetTypeAscii", True, Nothing)
        End Sub

        Public Function Connect() As Boolean
            Disconnect()
            m_session.Clear()
            If Not (m_unlocked AndAlso TestUnlock) Then
                _ConnectFailReason = 1
                Return Finish("Connect", False, "Component is not unlocked.")
            End If
            Dim client As New FtpClient(Hostname, Username, Password, Port)
            client.Config.LogToConsole = False
            client.Config.DataConnectionType = If(Passive, FtpDataConnectionType.AutoPassive, FtpDataConnectionType.PORT)
            If ConnectTimeout > 0 Then client.Config.ConnectTimeout = ConnectTimeout * 1000
            If IdleTimeoutMs > 0 Then
                client.Config.ReadTimeout = IdleTimeoutMs
                client.Config.DataConnectionReadTimeout = IdleTimeoutMs
                client.Config.DataConnectionConnectTimeout = IdleTimeoutMs
            End If
            client.LegacyLogger = Sub(level As FtpTraceLevel, msg As String)
                                      If KeepSessionLog Then m_session.AppendLine(msg)
                                  End Sub
            m_client = client
            ApplyDataType()
            Try
                client.Connect()
                _ConnectFailReason = 0
                Return Finish("Connect", True, Nothing)
            Catch ex As Exception
                Dim auth = FindInner(Of FtpAuthenticationException)(ex)
                If auth IsNot Nothing OrElse FindCode(ex) = "530" Then
                    _ConnectFailReason = 301
                ElseIf FindInner(Of SocketException)(ex) IsNot Nothing OrElse FindInner(Of TimeoutException)(ex) IsNot Nothing Then
                    _ConnectFailReason = 2
                Else
                    _ConnectFailReason = 3
                End If
                Disconnect()
                Return Finish("Connect", False, Describe(ex, Nothing))
            End Try
        End Function

        Public Function ChangeRemoteDir(dir As String) As Boolean
            Return Run("ChangeRemoteDir", dir, Sub() m_client.SetWorkingDirectory(dir))
        End Function

        Public Function GetRemoteFileTextData(remoteName As String) As String
            Dim data As Byte() = Nothing
            If Not Run("GetRemoteFileTextData", remoteName,
                       Sub()
                           If Not m_client.DownloadBytes(data, remoteName) Then Throw New IOException("Download failed.")
                       End Sub) Then Return Nothing
            Return Encoding.GetEncoding(28591).GetString(data)
        End Function

        Public Function PutFileFromTextData(remoteName As String, text As String, charset As String) As Boolean
            Dim enc As Encoding
            Try
                enc = Encoding.GetEncoding(charset)
            Catch ex As Exception
                enc = Encoding.GetEncoding(28591)
            End Try
            Dim data As Byte() = enc.GetBytes(If(text, ""))
            Return Run("PutFileFromTextData", remoteName,
                       Sub()
                           If m_client.UploadBytes(data, remoteName, FtpRemoteExists.Overwrite) <> FtpStatus.Success Then Throw New IOException("Upload failed.")
                       End Sub)
        End Function

        Public Function GetFile(remoteName As String, localPath As String) As Boolean
            Return Run("GetFile", remoteName,
                       Sub()
                           If m_client.DownloadFile(localPath, remoteName, FtpLocalExists.Overwrite) <> FtpStatus.Success Then Throw New IOException("Download failed.")
                       End Sub)
        End Function

        Public Function Disconnect() As Boolean
            If m_client IsNot Nothing Then
                Try
                    If m_client.IsConnected Then m_client.Disconnect()
                Catch
                End Try
                m_client.Dispose()
                m_client = Nothing
            End If
            Return Finish("Disconnect", True, Nothing)
        End Function

        ' Runs one command on the open session and records the outcome in LastErrorText.
        Private Function Run(method As String, remoteName As String, action As Action) As Boolean
            If m_client Is Nothing OrElse Not m_client.IsConnected Then Return Finish(method, False, "Not connected to an FTP server.")
            Try
                action()
                Return Finish(method, True, Nothing)
            Catch ex As Exception
                Return Finish(method, False, Describe(ex, remoteName))
            End Try
        End Function

        Private Sub ApplyDataType()
            Dim t = If(m_ascii, FtpDataType.ASCII, FtpDataType.Binary)
            m_client.Config.DownloadDataType = t
            m_client.Config.UploadDataType = t
            m_client.Config.ListingDataType = t
        End Sub

        Private Function Finish(method As String, ok As Boolean, reason As String) As Boolean
            _LastErrorText = "ChilkatLog:" & vbCrLf & "  " & method & ":" & vbCrLf &
                "    " & If(ok, "Success.", "Failed." & vbCrLf & "    " & reason) & vbCrLf
            Return ok
        End Function

        ' Server reply text (without the code) when there is one, otherwise the exception text.
        Private Function Describe(ex As Exception, remoteName As String) As String
            Dim cmd = FindInner(Of FtpCommandException)(ex)
            Dim msg As String = If(cmd IsNot Nothing, Regex.Replace(cmd.Message, "^Code: \d+ Message: ", ""), ex.Message)
            If cmd Is Nothing AndAlso m_client IsNot Nothing AndAlso m_client.LastReply.Code IsNot Nothing AndAlso
                Not m_client.LastReply.Success Then msg = m_client.LastReply.Message
            Return If(remoteName Is Nothing, msg, remoteName & ": " & msg)
        End Function

        Private Function FindCode(ex As Exception) As String
            Dim cmd = FindInner(Of FtpCommandException)(ex)
            Return If(cmd Is Nothing, Nothing, cmd.CompletionCode)
        End Function

        Private Shared Function FindInner(Of T As Exception)(ex As Exception) As T
            While ex IsNot Nothing
                If TypeOf ex Is T Then Return DirectCast(ex, T)
                If TypeOf ex Is AggregateException AndAlso DirectCast(ex, AggregateException).InnerExceptions.Count > 0 Then
                    ex = DirectCast(ex, AggregateException).InnerExceptions(0)
                Else
                    ex = ex.InnerException
                End If
            End While
            Return Nothing
        End Function

    End Class

End Namespace
