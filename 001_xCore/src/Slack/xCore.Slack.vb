' Holds one shared SlackHook per channel in public module fields any code can read or replace.
Namespace Slack
Public Module Slack
    Public DefaultHook As xSlack.SlackHook
    Public OpsHook As xSlack.SlackHook
    Public OpsMonitorHook As xSlack.SlackHook
    Public BCHook As xSlack.SlackHook
    Public DefaultLongSQL As xSlack.SlackHook
    Public DefaultImap As xSlack.SlackHook
    Public FirehoseHook As xSlack.SlackHook
End Module
End Namespace
