Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text

''' <summary>
''' Holds the logger every file writes to. It is live from the start and may be replaced, as
''' SettingsBase.Load does when a log path is configured.
''' </summary>
Public Module modLogger
    Public Logger As New solvodexLogger
End Module

''' <summary>
''' Plain file logger. The file pattern may hold ${shortdate} (yyyy-MM-dd), so each day gets its own
''' file. Each line: time, level, thread, calling member, message.
''' </summary>
Public Class solvodexLogger
    Private Shared ReadOnly WriteLock As New Object

    Public FilePattern As String
    Public Layout As String = "${longdate} ${level} [${threadid}] ${callsite}: ${message}"
    Public MinimumLevel As LogLevel = LogLevel.Trace
    Public Encoding As Encoding = New UTF8Encoding(False)

    Public Sub New()
        Me.New(Path.Combine(Path.GetTempPath(), "xCore", "${shortdate}.log"), Nothing, Nothing, Nothing)
    End Sub

    Public Sub New(FilePattern As String, Layout As String, MinimumLevel As LogLevel?, Encoding As Encoding)
        Me.FilePattern = FilePattern
        If Layout IsNot Nothing Then Me.Layout = Layout
        If MinimumLevel.HasValue Then Me.MinimumLevel = MinimumLevel.Value
        If Encoding IsNot Nothing Then Me.Encoding = Encoding
    End Sub

    ''' <summary>The file the next line goes to.</summary>
    Public ReadOnly Property FileName As String
        Get
            Return FilePattern.Replace("${shortdate}", Date.Now.ToString("yyyy-MM-dd"))
        End Get
    End Property

    Public Sub Log(Message As String, <CallerMemberName> Optional Caller As String = "")
        Write(LogLevel.Info, Message, Caller)
    End Sub

    Public Function LogException_LogOnly(ex As Exception, Optional Context As String = "", <CallerMemberName> Optional Caller As String = "") As Exception
        Write(LogLevel.Error, If(Context <> "", Context & ": ", "") & ex.ToString(), Caller)
        Return ex
    End Function

    Public Function LogException(ex As Exception, Context As String, <CallerMemberName> Optional Caller As String = "") As Exception
        Return LogException_LogOnly(ex, Context, Caller)
    End Function

    Public Sub LogException_MsgBox(ex As Exception, Context As String, <CallerMemberName> Optional Caller As String = "")
        LogException_LogOnly(ex, Context, Caller)
        MsgBox(ex.Message, Caller)
    End Sub

    ''' <summary>
    ''' Logs the text and shows it in a message box, unless running as a website or without a
    ''' desktop.
    ''' </summary>
    Public Sub MsgBox(Text As String, <CallerMemberName> Optional Caller As String = "")
        Write(LogLevel.Warn, "MsgBox: " & Text, Caller)
        If solvodexCore.IsWebsite OrElse Not Environment.UserInteractive Then Return
        System.Windows.Forms.MessageBox.Show(Text, solvodexCore.ApplicationTitle)
    End Sub

    ''' <summary>Runs the method on a background worker; errors are logged there.</summary>
    Public Sub BackgroundThread(Method As Action, Optional WorkCompletedMethod As System.ComponentModel.RunWorkerCompletedEventHandler = Nothing)
        Dim Container As New MethodContainer(Method)
        Container.InvokeBackgroundThread(Me, WorkCompletedMethod)
    End Sub

    Private Sub Write(Level As LogLevel, Message As String, Caller As String)
        If Level < MinimumLevel OrElse MinimumLevel = LogLevel.Off Then Return
        Dim Now As Date = Date.Now
        Dim Line As String = Layout.Replace("${longdate}", Now.ToString("yyyy-MM-dd HH:mm:ss.fff")).
                                    Replace("${shortdate}", Now.ToString("yyyy-MM-dd")).
                                    Replace("${level}", Level.ToString().ToUpper()).
                                    Replace("${threadid}", Threading.Thread.CurrentThread.ManagedThreadId.ToString()).
                                    Replace("${callsite}", Caller).
                                    Replace("${message}", Message)
        Try
            SyncLock WriteLock
                Dim Target As String = FileName
                Dim Folder As String = Path.GetDirectoryName(Target)
                If Folder <> "" AndAlso Not Directory.Exists(Folder) Then Directory.CreateDirectory(Folder)
                File.AppendAllText(Target, Line & Environment.NewLine, Encoding)
            End SyncLock
        Catch ex As IOException
            ' A log that cannot be written must not break the caller.
        Catch ex As UnauthorizedAccessException
        End Try
    End Sub
End Class
