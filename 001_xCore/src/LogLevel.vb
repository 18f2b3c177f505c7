''' <summary>
''' Log severities ordered ascending from Trace to Fatal, Off last.
''' </summary>
Public Enum LogLevel
    Trace
    Debug
    Info
    Warn
    [Error]
    Fatal
    Off
End Enum
