Imports System.ComponentModel
Imports System.Reflection

Public Module xEnum

    ''' <summary>
    ''' Uses whatever converter TypeDescriptor finds for the enum type, so a type tagged with
    ''' EnumStringTypeConverter yields its Description text, while other enums yield the member
    ''' name.
    ''' </summary>
    Public Function ConvertToString(Of T As Structure)(_Enum As T) As String
        Return TypeDescriptor.GetConverter(_Enum).ConvertTo(_Enum, GetType(String))
    End Function

    ''' <summary>
    ''' Inverse of ConvertToString; a bare Throw keeps the original stack trace after logging.
    ''' </summary>
    Public Function ConvertFrom(Of T As Structure)(S As String) As T
        Try
            Logger.Log("Enter")
            Return TypeDescriptor.GetConverter(GetType(T)).ConvertFrom(S)
        Catch ex As Exception
            Logger.LogException_LogOnly(ex, "")
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Converter that maps each enum member to its DescriptionAttribute text, or to its name when
    ''' it has none, in both directions. To be picked up by TypeDescriptor, the enum type must name
    ''' it in a TypeConverterAttribute.
    ''' </summary>
    Public Class EnumStringTypeConverter(Of T As Structure)
        Inherits EnumConverter

        Dim EnumToString As New Dictionary(Of T, String)
        ''' <summary>
        ''' When two members share a description, the one enumerated last wins, because Initialize
        ''' assigns through the indexer.
        ''' </summary>
        Dim StringToEnum As New Dictionary(Of String, T)

        Dim IsInitialized As Boolean

        ''' <summary>
        ''' Read only by ConvertFrom; when False, string matching ignores case and scans every
        ''' entry.
        ''' </summary>
        Public CaseSensitive As Boolean = False

        Public Sub New()
            MyBase.New(GetType(T))

            If Not IsInitialized Then
                Initialize()
                IsInitialized = True
            End If
        End Sub


        ''' <summary>
        ''' Fills both dictionaries from Enum.GetValues; it runs from the constructor, so each
        ''' converter instance builds its own maps.
        ''' </summary>
        Protected Sub Initialize()
            Try
                Logger.Log("Enter")
                For Each OptionValue As T In [Enum].GetValues(GetType(T))
                    Dim Description As String = GetDescription(OptionValue)

                    EnumToString(OptionValue) = Description
                    StringToEnum(Description) = OptionValue
                Next
            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")
                Throw
            Finally
                Logger.Log("Exit")
            End Try

        End Sub
        ''' <summary>
        ''' Finds the member's field by its ToString name; this works because GetValues only yields
        ''' defined members.
        ''' </summary>
        Private Function GetDescription(OptionValue As T) As String
            Try
                Logger.Log("Enter")

                Dim OptionName As String = OptionValue.ToString()
                Dim Field As FieldInfo = OptionValue.GetType().GetField(OptionName)
                If System.Attribute.IsDefined(Field, GetType(DescriptionAttribute)) Then

                    Return DirectCast(System.Attribute.GetCustomAttribute(Field, GetType(DescriptionAttribute)), DescriptionAttribute).Description
                Else
                    Return OptionName
                End If

            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")
                Throw
            Finally
                Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' Only conversion to String uses the description map; every other target type, or a value
        ''' not in the map, falls back to EnumConverter.
        ''' </summary>
        Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As System.Type) As Object
            Try
                Logger.Log("Enter")

                Dim OptionValue As T = value
                If destinationType Is GetType(String) Then
                    If EnumToString.ContainsKey(OptionValue) Then Return EnumToString(OptionValue)
                End If

                Return MyBase.ConvertTo(context, culture, value, destinationType)

            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")
                Throw
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        ''' <summary>
        ''' With CaseSensitive False, "cc" matches a member described as "CC". Text with no match
        ''' falls back to EnumConverter, which parses member names without regard to case and throws
        ''' for unknown text. A Nothing value throws at ToLower.
        ''' </summary>
        Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
            Try
                Logger.Log("Enter")
                Dim S As String = value
                If Not CaseSensitive Then
                    S = S.ToLower()
                    For Each Pair As KeyValuePair(Of String, T) In StringToEnum
                        If Pair.Key.ToLower() = S Then Return Pair.Value
                    Next
                ElseIf Not S.IsNullOrEmpty AndAlso StringToEnum.ContainsKey(S) Then
                    Return StringToEnum(S)
                End If
                Return MyBase.ConvertFrom(context, culture, value)
            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")
                Throw
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        ''' <summary>
        ''' Declares String support so TypeDescriptor callers will route strings to the override
        ''' above.
        ''' </summary>
        Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As System.Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As System.Type) As Boolean
            Return destinationType Is GetType(String) OrElse MyBase.CanConvertTo(context, destinationType)
        End Function
    End Class

End Module
