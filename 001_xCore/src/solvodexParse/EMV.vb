' Decodes raw chip card bytes. GetCharW turns a byte range into characters, and ParseTags walks a
' tag-length-value buffer into a dictionary keyed by prefix plus tag number, with the value bytes
' as hex text. Out-of-range reads from truncated data become a retry message.
Imports xCore.modLogger

Namespace solvodexParse
Public Module EMV
    ''' <summary>
    ''' Reads Length bytes from StartPosition through ToChrW; a Length of 0 gives an empty string.
    ''' </summary>
    Public Function GetCharW(Data As Byte(), StartPosition As Integer, Length As Integer) As String
        Dim Result As String = ""
        Dim i As Integer = StartPosition

        Do While i <> Length + StartPosition
            Result &= solvodexExtensions.ToChrW(Data(i))
            i += 1
        Loop

        Return Result
    End Function
    Public Function ParseTags(ByVal Data As Byte(), StartPosition As Integer, Optional TagPrefix As String = "xTag") As solvodexDictionary
        Try
            Logger.Log("Enter")

            Dim xRet As New solvodexDictionary


            ' The body also advances i over the tag, length and value bytes, so each pass consumes
            ' one whole element and Next lands on the next tag.
            For i As Integer = StartPosition To Data.Length - 1
                Dim TagNumber = Data(i).ToHex

                ' A lone trailing byte is stored under EndByte instead of being parsed as a tag.
                If i = Data.Length - 1 Then xRet.Add("EndByte", Data(i).ToHex) : Exit For

                ' All five low bits set marks a multi-byte tag, and a second byte above 0x7F pulls
                ' in a third. So 9F 27 gives a two-byte tag.
                If (Data(i) And &H1F) = &H1F Then
                    i += 1
                    TagNumber &= Data(i).ToHex

                    If Data(i) > &H7F Then
                        i += 1
                        TagNumber &= Data(i).ToHex
                    End If
                End If


                i += 1

                'Most Tags have length(byte) preceding data. In this case, the data will be hexascii value
                Dim TagLength As Integer = 0
                ' With the high bit set, the low seven bits count the length bytes that follow: 81
                ' A0 gives TagLength 160. Otherwise the byte itself is the length, up to 127.
                If (Data(i) And &H80) = &H80 Then
                    Dim TagLengthDataLength = Data(i) Xor &H80
                    Dim TagLengthData As String = "" 'in hexascii

                    For j As Integer = 0 To TagLengthDataLength - 1
                        i += 1
                        TagLengthData &= Data(i).ToHex
                    Next

                    Try
                        TagLength = Convert.ToInt32(TagLengthData, 16)
                    Catch ex As Exception
                        Logger.LogException_LogOnly(ex, "")

                        Throw New Exception("Invalid chip read; try again (B).")
                    End Try
                Else
                    TagLength = Data(i)
                End If


                Dim TagData As String = ""
                For j As Integer = 0 To TagLength - 1
                    i += 1
                    TagData &= Data(i).ToHex
                Next


                Dim DupCount = ""
                ' A repeated tag bumps a counter until the composed key is unused, so earlier
                ' values are kept.
                Do Until Not xRet.ContainsKey(TagPrefix & TagNumber & IIfNotNull("_", DupCount, ""))
                    DupCount = Nz(NzInt(DupCount, 0) + 1, "")
                Loop

                xRet.Add(TagPrefix & TagNumber & IIfNotNull("_", DupCount, ""), TagData)
            Next

            Return xRet

        Catch ex As Exception
            Try
                Logger.Log(F("Data Length={0}", Data.Length))
            Catch ex1 As Exception
                Logger.LogException_LogOnly(ex, "")
            End Try



            ' Index errors come from lengths running past the buffer and become a retry message;
            ' other exceptions are rethrown as returned by the logger.
            If ex.GetType = GetType(IndexOutOfRangeException) Then
                Logger.LogException_LogOnly(ex, "")

                Throw New Exception("Invalid chip read; try again.")
            Else
                Throw Logger.LogException_LogOnly(ex, "")
            End If
        Finally
            Logger.Log("Exit")
        End Try
    End Function

End Module
End Namespace
