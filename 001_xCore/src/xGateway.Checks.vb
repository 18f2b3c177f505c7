Public Module Checks
    ''' <summary>
    ''' Most of the time, @xnet requires the Account Num and Routing Number.
    ''' We can create a method later to allow the checks to be processed without them.
    ''' </summary>
    Public Class CheckInfo
        ''' <summary>
        ''' Every field starts as "", so an unset value is never Nothing.
        ''' </summary>
        Public Micr As String = ""
        Public Account As String = ""
        Public Routing As String = ""
        Public CheckNum As String = ""
    End Class

End Module
