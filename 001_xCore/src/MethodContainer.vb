' Wraps one delegate taking zero to four Object arguments, plus the argument values to pass it, so
' a call can be stored and run later with uniform logging. Each constructor with arguments sets
' one delegate field and its argument slots. MethodInfo and InvokeTryCatch test the delegate
' fields in the same order, Method first and then MethodT1 to MethodT4, so if several are set the
' first non-null one wins. InvokeBackgroundThread runs the same call through InvokeTryCatch on a
' BackgroundWorker thread.
Imports System.ComponentModel
Imports System.Reflection

Public Class MethodContainer
    Public Method As Action
    Public MethodT1 As Action(Of Object)
    Public MethodT2 As Action(Of Object, Object)
    Public MethodT3 As Action(Of Object, Object, Object)
    Public MethodT4 As Action(Of Object, Object, Object, Object)

    ''' <summary>
    ''' Argument slots shared by all arities; a delegate taking n arguments reads only T1 to Tn, and
    ''' the public fields can be changed before invoking.
    ''' </summary>
    Public T1, T2, T3, T4 As Object

    Sub New()
    End Sub
    Sub New(setMethod As Action)
        Method = setMethod
    End Sub
    Sub New(setMethod As Action(Of Object), setT As Object)
        MethodT1 = setMethod
        T1 = setT
    End Sub
    Sub New(setMethod As Action(Of Object, Object), setT1 As Object, setT2 As Object)
        MethodT2 = setMethod
        T1 = setT1
        T2 = setT2
    End Sub
    Sub New(setMethod As Action(Of Object, Object, Object), setT1 As Object, setT2 As Object, setT3 As Object)
        MethodT3 = setMethod
        T1 = setT1
        T2 = setT2
        T3 = setT3
    End Sub
    Sub New(setMethod As Action(Of Object, Object, Object, Object), setT1 As Object, setT2 As Object, setT3 As Object, setT4 As Object)
        MethodT4 = setMethod
        T1 = setT1
        T2 = setT2
        T3 = setT3
        T4 = setT4
    End Sub

    ''' <summary>
    ''' Used for its Name in log entries; throws when no delegate field is set.
    ''' </summary>
    Public ReadOnly Property MethodInfo As MethodInfo
        Get
            If Not Me.Method Is Nothing Then
                Return Me.Method.Method
            ElseIf Not Me.MethodT1 Is Nothing Then
                Return Me.MethodT1.Method
            ElseIf Not Me.MethodT2 Is Nothing Then
                Return Me.MethodT2.Method
            ElseIf Not Me.MethodT3 Is Nothing Then
                Return Me.MethodT3.Method
            ElseIf Not Me.MethodT4 Is Nothing Then
                Return Me.MethodT4.Method
            Else
                Throw New Exception("Method not found")
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns an empty string when the delegate completes and the exception message when it
    ''' throws, so callers test the result rather than catch. Enter_ and Exit_ entries bracket every
    ''' attempt because the exit log is in Finally.
    ''' </summary>
    Public Function InvokeTryCatch(Logger As solvodexLogger, Optional OnErrorShowCustomMsgBox As Boolean = False) As String
        Try
            Logger.Log("Enter_" & MethodInfo.Name)

            If Not Me.Method Is Nothing Then
                Me.Method.Invoke()
                Return ""
            ElseIf Not Me.MethodT1 Is Nothing Then
                Me.MethodT1.Invoke(Me.T1)
                Return ""
            ElseIf Not Me.MethodT2 Is Nothing Then
                Me.MethodT2.Invoke(Me.T1, Me.T2)
                Return ""
            ElseIf Not Me.MethodT3 Is Nothing Then
                Me.MethodT3.Invoke(Me.T1, Me.T2, Me.T3)
                Return ""
            ElseIf Not Me.MethodT4 Is Nothing Then
                Me.MethodT4.Invoke(Me.T1, Me.T2, Me.T3, Me.T4)
                Return ""
            Else
                Throw New Exception("Method not found")
            End If
        Catch ex As Exception
            Logger.LogException(ex, MethodInfo.Name)

            If OnErrorShowCustomMsgBox Then Logger.MsgBox(ex.Message)


            Return ex.Message
        Finally
            Logger.Log("Exit_" & MethodInfo.Name)
        End Try
    End Function
    Public Sub InvokeBackgroundThread(Logger As solvodexLogger, Optional WorkCompletedMethod As System.ComponentModel.RunWorkerCompletedEventHandler = Nothing)
        Try
            Logger.Log("Enter_" & MethodInfo.Name)

            Dim BW As New System.ComponentModel.BackgroundWorker

            ' DoWork runs on a thread-pool thread and gets the logger back through e.Argument. The
            ' Enter_ and Exit_ entries here bracket only the scheduling, while InvokeTryCatch logs
            ' the actual run.
            AddHandler BW.DoWork, AddressOf DoWork
            ' InvokeTryCatch catches every exception from the delegate, so this completion handler
            ' sees no error for a failed call.
            If Not WorkCompletedMethod Is Nothing Then AddHandler BW.RunWorkerCompleted, WorkCompletedMethod

            BW.RunWorkerAsync(Logger)
        Catch ex As Exception
            Logger.LogException(ex, MethodInfo.Name)
        Finally
            Logger.Log("Exit_" & MethodInfo.Name)
        End Try
    End Sub
    Private Sub DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        InvokeTryCatch(e.Argument)
    End Sub
End Class
