Namespace xSlack
    ''' <summary>
    ''' A Slack webhook target. Only declared: no code here posts to Slack.
    ''' </summary>
    Public Class SlackHook
    End Class
End Namespace
