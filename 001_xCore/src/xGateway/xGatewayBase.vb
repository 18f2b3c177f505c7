Option Compare Text

Namespace xGateway
''' <summary>
''' Fields common to gateway and report requests. Members are properties so that
''' New solvodexDictionary(Me, Properties) posts them; AdditionalParameters is posted as well.
''' xCommand (text, e.g. "cc:sale") and xCommandType (enum, e.g. CC_Sale) are kept in step:
''' the text is the enum name in lower case with '_' as ':'. xCommandType itself is not posted.
''' </summary>
Public Class xGatewayBaseReport
    Implements IymwDictionary

    Public Property AdditionalParameters As solvodexDictionary = New solvodexDictionary Implements IymwDictionary_Core.AdditionalParameters
    Public Property ListType As solvodexDictionary.EnumListTypes = solvodexDictionary.EnumListTypes.Properties Implements IymwDictionary.ListType

    Public Property xKey As String = ""
    Public Property xVersion As String = ""
    Public Property xSoftwareName As String = ""
    Public Property xSoftwareVersion As String = ""
    Public Property xComputerName As String = ""
    Public Property xUserName As String = ""
    Public Property xInvoice As String = ""

    Private _xCommand As String = ""
    Private _xCommandType As EnumCommandType = EnumCommandType.None

    Public Property xCommand As String
        Get
            Return _xCommand
        End Get
        Set(value As String)
            _xCommand = solvodexCore.Nz(value, "")
            Dim CommandType As EnumCommandType
            If Not [Enum].TryParse(_xCommand.Replace(":", "_"), True, CommandType) Then CommandType = EnumCommandType.None
            _xCommandType = CommandType
        End Set
    End Property

    Public Property xCommandType As EnumCommandType
        Get
            Return _xCommandType
        End Get
        Set(value As EnumCommandType)
            _xCommandType = value
            _xCommand = If(value = EnumCommandType.None, "", value.ToString().ToLower().Replace("_", ":"))
        End Set
    End Property
End Class

''' <summary>Transaction request fields on top of the common ones.</summary>
Public Class xGatewayBase
    Inherits xGatewayBaseReport

    Public Property xCardNum As String = ""
    Public Property xExp As String = ""
    Public Property xMagstripe As String = ""
    Public Property xToken As String = ""
    Public Property xTag57 As String = ""
    Public Property xTag9F34 As String = ""
    Public Property xTag9F39 As String = ""
    Public Property xPOSEntryMode As String = ""
    Public Property xTerminalEntryCapability As String = ""
    Public Property xSignature As String = ""
    Public Property xRouting As String = ""
    Public Property xAccount As String = ""
    Public Property xMICR As String = ""
    Public Property xHash As String = ""
    Public Property xSecurityPIN As String = ""
    Public Property xIncremental As Boolean = False
End Class

''' <summary>What Process decided about the host's answer; FailedToConnect starts recovery.</summary>
Public Enum EnumHostDecision
    None
    FailedToConnect
End Enum
End Namespace
