Namespace Ifields.SingleUseToken
    ' Format checks of the version parsers: the '_' parts of the metadata must match the layout
    ' that Parse reads, for the token type named in it.

    Partial Public Class SingleUseTokenFormatVersion1Parser
        ''' <summary>sut_VV_type_[extra]_env_created_ttl_region_guid_signature.</summary>
        Protected Overrides Function IsValidFormat(tokenMetaData As String) As Boolean
            Return HasPartCount(tokenMetaData, 2, 9)
        End Function
    End Class

    Partial Public Class SingleUseTokenFormatVersion2Parser
        ''' <summary>sut_VV_keyindex_type_[extra]_env_created_ttl_region_guid_signature.</summary>
        Protected Overrides Function IsValidFormat(tokenMetaData As String) As Boolean
            Return HasPartCount(tokenMetaData, 3, 10)
        End Function
    End Class

    Partial Public MustInherit Class SingleUseTokenParser
        ''' <summary>
        ''' True when the type at TypeIndex is known and the part count is FixedParts plus that
        ''' type's extra parts, with none of them empty.
        ''' </summary>
        Protected Function HasPartCount(tokenMetaData As String, TypeIndex As Integer, FixedParts As Integer) As Boolean
            Dim Parts As String() = tokenMetaData.Split("_"c)
            If Parts.Length <= TypeIndex Then Return False
            Dim DataType As TokenDataType
            Try
                DataType = ParseTokenDataType(Parts(TypeIndex))
            Catch ex As ArgumentException
                Return False
            End Try
            Return Parts.Length = FixedParts + DataType.ExtraDataPartsCount() AndAlso Parts.All(Function(P) P <> "")
        End Function
    End Class
End Namespace
