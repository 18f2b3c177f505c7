' Parses, rebuilds and checks single-use token strings: masked data, a semicolon, then
' underscore-separated metadata that starts with "sut". Parse goes through
' SingleUseTokenParser.Create, which reads the format version from the metadata and passes the
' token to the version 1 or version 2 parser, and that parser fills a SingleUseToken field by
' field. ToString writes the same layout back, and IsValid recomputes the signature from that
' rebuilt string, so the writer and both readers must keep the same field order. Option Compare
' Text makes the = comparisons and Select Case string matches in this file case-insensitive.
Option Compare Text

Imports System.Globalization

Namespace Ifields.SingleUseToken
    ''' <summary>
    ''' Every member other than TokenDataType's getter and the public methods is Friend, so outside
    ''' the assembly a token's contents can be reached only through ToString, IsExpired and IsValid.
    ''' </summary>
    Public Class SingleUseToken
        Private _TokenDataType As TokenDataType
        Public Property TokenDataType As TokenDataType
            Get
                Return _TokenDataType
            End Get
            Friend Set(value As TokenDataType)
                _TokenDataType = value
            End Set
        End Property
            ''' <summary>
            ''' Holds everything before the last semicolon of the token, rejoined with ";", so the
            ''' masked data may itself contain semicolons.
            ''' </summary>
            Friend Property MaskedData As String
            ''' <summary>
            ''' Is 1 or 2 after a successful parse, because only those versions get a parser;
            ''' ToString writes the key index only for 2.
            ''' </summary>
            Friend FormatVersion As Int32
            Friend DataEnvironment As EnumDataEnvironment
            ''' <summary>
            ''' Only version 2 tokens carry this value, directly after the version field.
            ''' </summary>
            Friend Property ClientSideEncryptionKeyIndex As Int32
            ''' <summary>
            ''' Holds the parts between the data type and the environment code. Their count comes
            ''' from the data type's ExtraDataPartsCount, and ToString writes them back in the same
            ''' order.
            ''' </summary>
            Friend Property TokenDataTypeSpecificData As IEnumerable(Of String)
            Friend Property CreatedDate As DateTime
            ''' <summary>
            ''' Counts seconds from CreatedDate, because IsExpired adds it with AddSeconds.
            ''' </summary>
            Friend Property TimeToLive As Int32
            Friend Property AwsRegion As String
            Friend Property Guid As String
            Public Function IsExpired() As Boolean
                ' Example: a token created at 10:00:00 with TimeToLive 300 expires at 10:05:00 and
                ' counts as expired only after that moment. The parser returns CreatedDate as
                ' local time, which matches DateTime.Now.
                Dim ExpirationDate As DateTime = CreatedDate.AddSeconds(TimeToLive)
                Return (DateTime.Now > ExpirationDate)
            End Function
            Public Function IsValid(Secret As String) As Boolean
                ' ToString ends with "_" followed by Signature, so removing that text leaves the
                ' signed content. The secret is appended to it before the bytes are hashed.
                Dim mySHA256 = xCore.solvodexCore.SHA256((ToString.Replace("_" & Signature, "") & Secret).GetBytes)
                ' ToLower together with the case-insensitive = from Option Compare Text means
                ' letter case never decides the match.
                Return (mySHA256.ToLower = Signature)
            End Function
            Friend Property Signature As String
            ''' <summary>
            ''' Create throws FormatException for a malformed token. Errors from the version parser,
            ''' such as a missing field index or bad numbers, also pass straight to the caller.
            ''' </summary>
            Public Shared Function Parse(token As String) As SingleUseToken
                Return SingleUseTokenParser.Create(token).Parse()
            End Function
            Public Shared Function IsSingleUseToken(token As String) As Boolean
                If token.IsNullOrWhiteSpace Then Return False
                ' Split always returns at least one element, so a token without any ";" is checked
                ' as a whole.
                Dim tokenMetaData = (token.Split(";"c).LastOrDefault())
                ' Only the prefix is tested here; Parse applies the full checks and can still
                ' reject a token that passes.
                Return If(tokenMetaData, "").StartsWith("sut_")
            End Function
            Public Overrides Function ToString() As String
                Dim tokenParts As New List(Of String)
                tokenParts.Add("sut")
                ' Pads the version to two digits, so 1 is written as "01", which the parsers read
                ' back as 1.
                tokenParts.Add(FormatVersion.ToString.PadLeft(2, "0"c))

                ' The key index goes directly after the version, which moves every later field one
                ' position right compared with version 1.
                If FormatVersion = 2 Then
                    tokenParts.Add(Me.ClientSideEncryptionKeyIndex.ToString)
                End If

                tokenParts.Add(TokenDataTypeToStringForSUT(Me.TokenDataType))
                tokenParts.AddRange(Me.TokenDataTypeSpecificData)
                ' PRD, DEV and TST become "01", "02" and "03"; ParseTokenDataEnvironment maps the
                ' numbers back.
                tokenParts.Add(GetDataEnvironmentCode(Me.DataEnvironment).ToString.PadLeft(2, "0"c))
                ' The parser hands CreatedDate back as local time, so converting here restores the
                ' UTC text that was read.
                tokenParts.Add(CreatedDate.ToUniversalTime.ToString("yyyyMMddTHHmmssZ")) 'Expected be encoded in UTC per api on PENG
                tokenParts.Add(TimeToLive.ToString)
                ' Both parsers apply the same Rot call with 13 when they read this field.
                tokenParts.Add(xCore.solvodexExtensions.Rot(AwsRegion, 13))
                tokenParts.Add(Guid)
                tokenParts.Add(Signature)

                ' Example: a version 1 credit-card token with no extra parts comes out as
                ' "masked;sut_01_cc_01_<created>_<ttl>_<region>_<guid>_<signature>".
                Return String.Format("{0};{1}", MaskedData, String.Join("_", tokenParts))
            End Function

            ''' <summary>
            ''' Reverses ParseTokenDataEnvironment. Any other value throws, which makes ToString,
            ''' and therefore IsValid, fail.
            ''' </summary>
            Private Function GetDataEnvironmentCode(dataEnvironment As EnumDataEnvironment) As Integer
                Select Case dataEnvironment
                    Case EnumDataEnvironment.PRD : Return 1
                    Case EnumDataEnvironment.DEV : Return 2
                    Case EnumDataEnvironment.TST : Return 3
                    Case Else
                        Throw New Exception($"Unsupported data environment ({dataEnvironment})")
                End Select
            End Function

            ''' <summary>
            ''' Reverses ParseTokenDataType, so only these three types can be written back out.
            ''' </summary>
            Private Function TokenDataTypeToStringForSUT(tokenDataType As TokenDataType) As String
                Select Case tokenDataType
                    Case TokenDataType.CreditCard : Return "cc"
                    Case TokenDataType.Cvv : Return "cvv"
                    Case TokenDataType.CheckingAccount : Return "ach"
                    Case Else
                        Throw New ArgumentException($"Unsupported TokenDataType ({tokenDataType.ToString()})")
                End Select
            End Function
        End Class

    ''' <summary>
    ''' Create picks the concrete parser. The shared and protected helpers turn text fields into
    ''' typed values for both versions.
    ''' </summary>
    Public MustInherit Class SingleUseTokenParser
            Public MustOverride Function Parse() As SingleUseToken
            Protected MustOverride Function IsValidFormat(tokenMetaData As String) As Boolean
            Protected Property Token As String

            Public Sub New(token As String)
                Me.Token = token
            End Sub

            Public Shared Function Create(token As String) As SingleUseTokenParser
                ' A null, empty or whitespace token throws FormatException before anything is
                ' split.
                If token.IsNullOrWhiteSpace Then Throw New FormatException($"Invalid SUT ({token})")

                Dim tokenMetaData = (token.Split(";"c).LastOrDefault())
                If Not If(tokenMetaData, "").StartsWith("sut_") Then Throw New FormatException($"Invalid SUT ({token})")

                Dim tokenFormatVersion = GetTokenFormatVersion(tokenMetaData)
                Dim concreteSingleUseTokenParser = GetConcreteSingleUseTokenParser(token, tokenFormatVersion)

                ' The chosen parser's IsValidFormat must accept the metadata before the parser is
                ' returned. Create does not call Parse itself.
                If Not concreteSingleUseTokenParser.IsValidFormat(tokenMetaData) Then Throw New FormatException($"Invalid SUT Format ({token})")

                Return concreteSingleUseTokenParser
            End Function

            Private Shared Function GetTokenFormatVersion(tokenMetadata As String) As Integer
                Dim formatVersion As String
                Dim tokenMetaDataParts = tokenMetadata.Split("_"c)

                ' After Create's "sut_" check the split always has at least two parts. A bare
                ' "sut_" leaves the second part empty, and ParseTokenFormatVersion rejects that.
                If (tokenMetaDataParts.Length < 2) Then Throw New FormatException("SUT format version not found")

                formatVersion = tokenMetaDataParts(1)
                Return ParseTokenFormatVersion(formatVersion)
            End Function

            Private Shared Function ParseTokenFormatVersion(tokenFormatVersion As String) As Integer
                Dim formatVersion As Integer = 0
                ' A failed TryParse leaves 0, so "0" and non-numeric text both throw here. "07"
                ' gives 7, which GetConcreteSingleUseTokenParser then rejects.
                Integer.TryParse(tokenFormatVersion, formatVersion)
                If (formatVersion = 0) Then Throw New FormatException("SUT format version not found")
                Return formatVersion
            End Function

            ''' <summary>
            ''' Applies the same check as the private overload; expectedFormatVersion is used only
            ''' in the error message.
            ''' </summary>
            Protected Shared Function ParseTokenFormatVersion(tokenFormatVersion As String, expectedFormatVersion As Integer) As Integer
                Dim formatVersion As Integer = 0
                Integer.TryParse(tokenFormatVersion, formatVersion)
                If (formatVersion = 0) Then Throw New FormatException($"SUT format version not found. Expected '{expectedFormatVersion}'")
                Return formatVersion
            End Function

            Private Shared Function GetConcreteSingleUseTokenParser(token As String, formatVersion As Integer) As SingleUseTokenParser
                Select Case formatVersion
                    Case 1
                        Return New SingleUseTokenFormatVersion1Parser(token)
                    Case 2
                        Return New SingleUseTokenFormatVersion2Parser(token)
                    Case Else
                        Throw New FormatException($"Invalid SUT Format Version ({formatVersion})")
                End Select
            End Function

            Protected Function ParseTokenDataType(dataType As String) As TokenDataType
                ' Both ToLower and Option Compare Text make this case-insensitive, so "CC" gives
                ' CreditCard.
                Select Case dataType.ToLower
                    Case "cc" : Return TokenDataType.CreditCard
                    Case "cvv" : Return TokenDataType.Cvv
                    Case "ach" : Return TokenDataType.CheckingAccount
                    Case Else
                        Throw New ArgumentException($"Invalid token data type ({dataType})")
                End Select
            End Function

            Protected Function ParseTokenDataEnvironment(dataEnvironmentCode As Integer) As EnumDataEnvironment
                Select Case dataEnvironmentCode
                    Case 1 : Return EnumDataEnvironment.PRD
                    Case 2 : Return EnumDataEnvironment.DEV
                    Case 3 : Return EnumDataEnvironment.TST
                    Case Else
                        Throw New ArgumentException($"Invalid token data type ({dataEnvironmentCode})")
                End Select
            End Function
        End Class

    Partial Public Class SingleUseTokenFormatVersion1Parser
            Inherits SingleUseTokenParser

            Friend Sub New(token As String)
                MyBase.New(token)
            End Sub

            Public Overrides Function Parse() As SingleUseToken
                Dim tokenParts = Me.Token.Split(";"c)
                Dim sut = New SingleUseToken()
                ' Example: "ab;cd;sut_01_..." gives MaskedData "ab;cd", and the last segment
                ' becomes the metadata.
                sut.MaskedData = String.Join(";", tokenParts.Take(tokenParts.Length - 1))
                ' Version 1 indexes: 0 "sut", 1 version, 2 type, then the extra parts, then
                ' environment, created date, ttl, region, guid and signature. With no extras the
                ' signature is at 8; with two it is at 10. Too few parts raises an index
                ' exception.
                Dim tokenMetaData = tokenParts.Last().Split("_"c)

                sut.FormatVersion = ParseTokenFormatVersion(tokenMetaData(1), 1)
                sut.TokenDataType = ParseTokenDataType(tokenMetaData(2))
                ' Every index after the type is shifted by this count.
                Dim extraDataPartsCount = sut.TokenDataType.ExtraDataPartsCount()
                sut.TokenDataTypeSpecificData = tokenMetaData.Skip(3).Take(extraDataPartsCount)
                sut.DataEnvironment = ParseDataEnvironment(tokenMetaData((3 + extraDataPartsCount)))
                sut.CreatedDate = ParseCreatedDate(tokenMetaData((4 + extraDataPartsCount)))
                sut.TimeToLive = ParseTtl(tokenMetaData((5 + extraDataPartsCount)))
                sut.AwsRegion = xCore.solvodexExtensions.Rot(tokenMetaData((6 + extraDataPartsCount)), 13)
                sut.Guid = (tokenMetaData((7 + extraDataPartsCount)))
                sut.Signature = tokenMetaData((8 + extraDataPartsCount))
                Return sut
            End Function

            Private Function ParseFormatVersion(formatVersion As String) As Integer
                Dim parsedFormat As Integer = 0
                If (Not Integer.TryParse(formatVersion, parsedFormat)) Then
                    Throw New FormatException($"Invalid format version ({formatVersion}). Expected '1'")
                End If
                Return parsedFormat
            End Function

            Private Function ParseClientSideEncryptionKeyIndex(cseKeyIndex As String) As Integer
                Dim parsedCseKeyIndex As Integer = 0
                If (Not Integer.TryParse(cseKeyIndex, parsedCseKeyIndex)) Then
                    Throw New FormatException($"Invalid token client side encryption key index ({cseKeyIndex})")
                End If
                Return parsedCseKeyIndex
            End Function

            Private Function ParseDataEnvironment(dataEnvironmentCode As String) As EnumDataEnvironment
                Dim parsedDataEnvironmentCode As Integer = 0
                If (Not Integer.TryParse(dataEnvironmentCode, parsedDataEnvironmentCode)) Then
                    Throw New FormatException($"Invalid data environment code ({dataEnvironmentCode})")
                End If
                Return ParseTokenDataEnvironment(parsedDataEnvironmentCode)
            End Function

            Private Function ParseCreatedDate(createdDateAsIso8601 As String) As DateTime
                Try
                    ' T and Z are matched as literal characters. AssumeUniversal reads the value
                    ' as UTC and returns it converted to local time.
                    Return DateTime.ParseExact(
                        createdDateAsIso8601,
                        "yyyyMMddTHHmmssZ",
                        CultureInfo.InvariantCulture,
                        DateTimeStyles.AssumeUniversal)
                Catch ex As Exception
                    ' Any parse failure becomes a FormatException that carries the offending text
                    ' but not the original exception.
                    Throw New FormatException($"Could not parse token created date ({createdDateAsIso8601})")
                End Try
            End Function

            Private Function ParseTtl(ttl As String) As Integer
                Dim parsedTtl As Integer = 0
                If (Not Integer.TryParse(ttl, parsedTtl)) Then
                    Throw New FormatException($"Invalid token ttl ({ttl})")
                End If
                Return parsedTtl
            End Function
        End Class

    Partial Public Class SingleUseTokenFormatVersion2Parser
            Inherits SingleUseTokenParser

            Friend Sub New(token As String)
                MyBase.New(token)
            End Sub

            ''' <summary>
            ''' In version 2 the key index sits at 2, the type at 3 and the extras from 4, so every
            ''' later field is one index further on than in version 1. With no extras the signature
            ''' is at 9.
            ''' </summary>
            Public Overrides Function Parse() As SingleUseToken
                Dim tokenParts = Me.Token.Split(";"c)
                Dim sut = New SingleUseToken()
                sut.MaskedData = String.Join(";", tokenParts.Take(tokenParts.Length - 1))
                Dim tokenMetaData = tokenParts.Last().Split("_"c)

                sut.FormatVersion = ParseTokenFormatVersion(tokenMetaData(1), 2)
                sut.ClientSideEncryptionKeyIndex = ParseClientSideEncryptionKeyIndex(tokenMetaData(2))
                sut.TokenDataType = ParseTokenDataType(tokenMetaData(3))
                Dim extraDataPartsCount = sut.TokenDataType.ExtraDataPartsCount()
                sut.TokenDataTypeSpecificData = tokenMetaData.Skip(4).Take(extraDataPartsCount)
                sut.DataEnvironment = ParseDataEnvironment(tokenMetaData((4 + extraDataPartsCount)))
                sut.CreatedDate = ParseCreatedDate(tokenMetaData((5 + extraDataPartsCount)))
                sut.TimeToLive = ParseTtl(tokenMetaData((6 + extraDataPartsCount)))
                sut.AwsRegion = xCore.solvodexExtensions.Rot(tokenMetaData((7 + extraDataPartsCount)), 13)
                sut.Guid = (tokenMetaData((8 + extraDataPartsCount)))
                sut.Signature = tokenMetaData((9 + extraDataPartsCount))
                Return sut
            End Function

            Private Function ParseClientSideEncryptionKeyIndex(cseKeyIndex As String) As Integer
                Dim parsedCseKeyIndex As Integer = 0
                If (Not Integer.TryParse(cseKeyIndex, parsedCseKeyIndex)) Then
                    Throw New FormatException($"Invalid token client side encryption key index ({cseKeyIndex})")
                End If
                Return parsedCseKeyIndex
            End Function

            Private Function ParseDataEnvironment(dataEnvironmentCode As String) As EnumDataEnvironment
                Dim parsedDataEnvironmentCode As Integer = 0
                If (Not Integer.TryParse(dataEnvironmentCode, parsedDataEnvironmentCode)) Then
                    Throw New FormatException($"Invalid data environment code ({dataEnvironmentCode})")
                End If
                Return ParseTokenDataEnvironment(parsedDataEnvironmentCode)
            End Function

            Private Function ParseCreatedDate(createdDateAsIso8601 As String) As DateTime
                Try
                    Return DateTime.ParseExact(
                        createdDateAsIso8601,
                        "yyyyMMddTHHmmssZ",
                        CultureInfo.InvariantCulture,
                        DateTimeStyles.AssumeUniversal)
                Catch ex As Exception
                    Throw New FormatException($"Could not parse token created date ({createdDateAsIso8601})")
                End Try
            End Function

            Private Function ParseTtl(ttl As String) As Integer
                Dim parsedTtl As Integer = 0
                If (Not Integer.TryParse(ttl, parsedTtl)) Then
                    Throw New FormatException($"Invalid token ttl ({ttl})")
                End If
                Return parsedTtl
            End Function
        End Class
End Namespace
