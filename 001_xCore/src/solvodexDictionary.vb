' Wraps a string-to-string dictionary with case-insensitive keys that can be filled from query
' strings, byte arrays, name/value collections, data tables and rows, session state, string lists
' and, by reflection, the public fields or properties of objects. It can be turned back into
' URL-encoded text, HTML, plain lines, XML, data tables or objects. Every inbound path funnels
' through the two-argument Add, which ignores an exact duplicate pair, reports a clashing
' duplicate key, and tags any other failure with the key. Option Compare Text makes every string =
' in this file case-insensitive, so "ABC" and "abc" count as equal values.
Option Compare Text

Imports System.Collections.Specialized
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Web
Imports System.Xml.Serialization

''' <summary>
''' Keys are compared with StringComparer.CurrentCultureIgnoreCase in every public constructor, so
''' "Name" and "NAME" address the same entry.
''' </summary>
<Serializable> _
Public Class solvodexDictionary
    Inherits Dictionary(Of String, String)
    Implements IDisposable

#Region "Constructors"
    Public Sub New()
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
    End Sub

    ''' <summary>
    ''' Serialization constructor; the base class rebuilds entries and comparer from the serialized
    ''' data, so no comparer is passed here.
    ''' </summary>
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

    Public Sub New(ByVal Key As String, ByVal Value As String)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Key, Value)
    End Sub

    Public Sub New(ByVal Source As String)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    Public Sub New(ByVal Source() As Byte)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    Public Sub New(ByVal Source As NameValueCollection)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    Public Sub New(ByVal Source As DataTable, ByVal KeyColumnName As String, ByVal ValueColumnName As String)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source, KeyColumnName, ValueColumnName)
    End Sub

    Public Sub New(ByVal Source As DataView, ByVal KeyColumnName As String, ByVal ValueColumnName As String)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source, KeyColumnName, ValueColumnName)
    End Sub

    Public Sub New(ByVal Source As DataRow)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    Public Sub New(ByVal Source As DataRowView)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    ''' <summary>
    ''' The source object's own ListType decides whether its fields or its properties are read.
    ''' </summary>
    Public Sub New(ByVal Source As IymwDictionary)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source, Source.ListType)
    End Sub

    Public Sub New(ByVal Source As Object, ByVal ListType As EnumListTypes)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source, ListType)
    End Sub

    Public Sub New(ByVal Source As List(Of String))
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub

    Public Sub New(ByVal Source As HttpSessionStateBase)
        MyBase.New(StringComparer.CurrentCultureIgnoreCase)
        Add(Source)
    End Sub
#End Region

#Region "To Methods"

    ''' <summary>
    ''' Chooses whether reflection-based Add and ToClass walk public instance fields or public
    ''' properties.
    ''' </summary>
    Public Enum EnumListTypes
        Fields
        Properties
    End Enum

    ''' <summary>
    ''' Builds a new dictionary entry by entry through Add; when the flag is set, values for which
    ''' IsEmptyZeroFalse is true are left out.
    ''' </summary>
    Public Function ToCopy(ByVal Remove_EmptyZeroFalse_Values As Boolean) As xCore.solvodexDictionary
        Try
            Dim Destination As New xCore.solvodexDictionary
            For Each KVP In Me
                If Remove_EmptyZeroFalse_Values AndAlso KVP.Value.IsEmptyZeroFalse Then
                    'do nothing
                Else
                    Destination.Add(KVP.Key, KVP.Value)
                End If
            Next
            Return Destination
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Default text form keeps every entry; see the overload for the format.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ToString(False)
    End Function

    ''' <summary>
    ''' Produces a query string: each key and value is URL-encoded and pairs are joined with
    ''' "&amp;", e.g. {"a b": "x&amp;y", "n": "1"} gives "a+b=x%26y&amp;n=1" in enumeration order.
    ''' Empty input gives "".
    ''' </summary>
    Public Overloads Function ToString(ByVal Remove_EmptyZeroFalse_Values As Boolean) As String
        Dim Parameters As New List(Of String)
        For Each KVP In Me
            If Remove_EmptyZeroFalse_Values AndAlso KVP.Value.IsEmptyZeroFalse Then
                'do nothing
            Else
                Parameters.Add(String.Format("{0}={1}", HttpUtility.UrlEncode(KVP.Key), HttpUtility.UrlEncode(KVP.Value)))
            End If
        Next
        Return String.Join("&", Parameters.ToArray)
    End Function

    ''' <summary>
    ''' Compares trimmed, lower-cased text, treating a Nothing value as "", so " Yes " matches
    ''' "yes".
    ''' </summary>
    Public Function ContainsValue(ByVal Item As String) As Boolean
        For Each KVP In Me
            If If(KVP.Value, "").Trim.ToLower = Item.Trim.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' UTF-8 bytes of the query-string form from ToString().
    ''' </summary>
    Public Function ToBytes() As Byte()
        Dim enc As New System.Text.UTF8Encoding
        Return enc.GetBytes(ToString)
    End Function

    ''' <summary>
    ''' Each key appears once because the dictionary already holds unique keys, so every name gets a
    ''' single value.
    ''' </summary>
    Public Function ToNameValueCollection() As NameValueCollection
        Dim Destination As New NameValueCollection
        For Each KVP In Me
            Destination.Add(KVP.Key, KVP.Value)
        Next
        Return Destination
    End Function

    ''' <summary>
    ''' Format receives the key as {0} and the value as {1}. Both are HTML-encoded.
    ''' </summary>
    Public Function ToHTML(Optional ByVal Format As String = "<b>{0}: </b>{1}<br><br>") As String
        Try
            Dim Destination As String = ""
            For Each KVP In Me
                Destination &= F(Format, HttpUtility.HtmlEncode(KVP.Key), HttpUtility.HtmlEncode(KVP.Value))
            Next
            Return Destination
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' One "key : value" line per entry, without any encoding.
    ''' </summary>
    Public Function ToSlack() As String
        Try
            Dim Destination = ""
            For Each KVP In Me
                Destination &= KVP.Key & " : " & KVP.Value & vbNewLine
            Next
            Return Destination
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Each key becomes a child element name under the root, so keys must be valid XML names; a key
    ''' with a space or a leading digit makes the XElement constructor throw.
    ''' </summary>
    Public Function ToXML(ByVal RootElement As String) As XDocument
        Dim Destination As New XDocument
        Dim Base As New XElement(RootElement)

        Destination.Add(Base)
        For Each KVP In Me
            Base.Add(New XElement(KVP.Key, KVP.Value))
        Next
        Return Destination
    End Function

    ''' <summary>
    ''' Same as ToXML but the entries sit one level deeper: Parent &gt; Child &gt; one element per
    ''' key.
    ''' </summary>
    Public Function ToXML_TwoNodes(ByVal ParentRootElement As String, ByVal ChildRootElement As String) As XDocument
        Dim Destination As New XDocument
        Dim Parent As New XElement(ParentRootElement)
        Dim Child As New XElement(ChildRootElement)

        Destination.Add(Parent)
        Parent.Add(Child)
        For Each KVP In Me
            Child.Add(New XElement(KVP.Key, KVP.Value))
        Next
        Return Destination
    End Function

    ''' <summary>
    ''' Adds a single attribute on the child element before the key elements are appended.
    ''' </summary>
    Public Function ToXML_TwoNodes(ByVal ParentRootElement As String, ByVal ChildRootElement As String, ByVal ChildAttributeName As String, ByVal ChildAttributeValue As String) As XDocument
        Dim Destination As New XDocument
        Dim Parent As New XElement(ParentRootElement)
        Dim Child As New XElement(ChildRootElement)

        Destination.Add(Parent)
        Parent.Add(Child)
        Child.SetAttributeValue(ChildAttributeName, ChildAttributeValue)
        For Each KVP In Me
            Child.Add(New XElement(KVP.Key, KVP.Value))
        Next
        Return Destination
    End Function

    ''' <summary>
    ''' The embedded element is appended after all key elements, so it is the last child of the
    ''' root.
    ''' </summary>
    Public Function ToXML_EmbeddedElement(ByVal RootElement As String, ByVal EmbeddedXML As XElement) As XDocument
        Dim Destination As New XDocument
        Dim Base As New XElement(RootElement)

        Destination.Add(Base)
        For Each KVP In Me
            Base.Add(New XElement(KVP.Key, KVP.Value))
        Next
        Base.Add(EmbeddedXML)
        Return Destination
    End Function

    ''' <summary>
    ''' Two string columns, one row per entry, wrapped in a view.
    ''' </summary>
    Public Function ToDataView(ByVal KeyColumnName As String, ByVal ValueColumnName As String) As DataView
        Return New DataView(ToDataTable(KeyColumnName, ValueColumnName))
    End Function

    ''' <summary>
    ''' Column names come from the caller; rows follow the dictionary's enumeration order.
    ''' </summary>
    Public Function ToDataTable(ByVal KeyColumnName As String, ByVal ValueColumnName As String) As DataTable
        Dim Destination As New DataTable()
        Destination.Columns.Add(KeyColumnName, GetType(String))
        Destination.Columns.Add(ValueColumnName, GetType(String))
        For Each KVP As KeyValuePair(Of String, String) In Me
            Destination.Rows.Add(KVP.Key, KVP.Value)
        Next
        Return Destination
    End Function

    Public Function ToDataView_SingleRow() As DataView
        Return New DataView(ToDataTable_SingleRow)
    End Function

    ''' <summary>
    ''' Turns each key into a column and puts all values in one row, e.g. {A:1, B:2} gives columns
    ''' A,B and the row (1,2). The row is created on the first key only; an empty dictionary yields
    ''' a table with no columns and no rows.
    ''' </summary>
    Public Function ToDataTable_SingleRow() As DataTable
        Dim Destination As New DataTable()
        For Each KVP As KeyValuePair(Of String, String) In Me
            Destination.Columns.Add(KVP.Key, GetType(String))
            If Destination.Rows.Count = 0 Then Destination.Rows.Add()
            Destination.Rows(0).Item(KVP.Key) = KVP.Value
        Next
        Return Destination
    End Function

    ''' <summary>
    ''' Creates a new T and fills it, sending unmatched keys into the object's own
    ''' AdditionalParameters and using its own ListType.
    ''' </summary>
    Public Function ToClass(Of T As {IymwDictionary, New})() As T
        Dim Destination As T = New T
        ToClass(Of T)(Destination, Destination.AdditionalParameters, Destination.ListType)
        Return Destination
    End Function

    ''' <summary>
    ''' Creates a new T; keys with no matching member go to NotFoundDestination, which may be
    ''' Nothing to drop them.
    ''' </summary>
    Public Function ToClass(Of T As {New})(ByVal NotFoundDestination As solvodexDictionary, ByVal ListType As EnumListTypes) As T
        Dim Destination As T = New T
        ToClass(Of T)(Destination, NotFoundDestination, ListType)
        Return Destination
    End Function

    ''' <summary>
    ''' Fills an existing object using its own AdditionalParameters and ListType.
    ''' </summary>
    Public Function ToClass(Of T As IymwDictionary)(ByVal Destination As T) As T
        Return ToClass(Of T)(Destination, Destination.AdditionalParameters, Destination.ListType)
    End Function

    ''' <summary>
    ''' Copies entries onto the object's members by reflection. A first pass sets every null string
    ''' member not marked IsNonSerialized to "", so unmatched string members end up empty, not
    ''' Nothing. Then each key is matched to a public member ignoring case and converted by the
    ''' member's type; keys with no member are written into NotFoundDestination with overwrite. Any
    ''' failure is logged and rethrown.
    ''' </summary>
    Public Function ToClass(Of T)(ByVal Destination As T, ByVal NotFoundDestination As solvodexDictionary, ByVal ListType As EnumListTypes) As T
        Try
            Select Case ListType
                Case EnumListTypes.Fields
                    For Each i As FieldInfo In Destination.GetType.GetFields(BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
                        If i.IsNonSerialized Then
                            'do nothing
                        ElseIf i.GetValue(Destination) Is Nothing AndAlso i.FieldType Is GetType(String) Then
                            i.SetValue(Destination, "")
                        Else
                            'do nothing
                        End If
                    Next
                    For Each KVP As KeyValuePair(Of String, String) In Me
                        Dim Ref As FieldInfo = Destination.GetType.GetField(KVP.Key, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
                        If Ref Is Nothing Then
                            ' AddOrUpdate with UpdateOnlyIfEmpty False, so a later unmatched key
                            ' overwrites an earlier one of the same name.
                            If Not NotFoundDestination Is Nothing Then NotFoundDestination.AddOrUpdate(KVP.Key, KVP.Value, False)
                            Continue For
                        ElseIf Ref.FieldType Is GetType(Boolean) Then
                            Ref.SetValue(Destination, Nzbool(KVP.Value, False))
                        ElseIf Ref.FieldType Is GetType(Integer) Then
                            Ref.SetValue(Destination, Nzint(KVP.Value))
                        ElseIf Ref.FieldType Is GetType(Int16) Then
                            Ref.SetValue(Destination, NzShort(KVP.Value))
                        ElseIf Ref.FieldType Is GetType(Decimal) Then
                            Ref.SetValue(Destination, Nzdec(KVP.Value))
                        ElseIf Ref.FieldType Is GetType(Long) Then
                            Ref.SetValue(Destination, Nzlng(KVP.Value))
                        ElseIf Ref.FieldType Is GetType(DateTime) Then
                            Ref.SetValue(Destination, Nzdate(KVP.Value))
                        ElseIf IsEnum(Ref.FieldType) Then
                            ' For an enum not marked as string or int, a value like "2" is stored
                            ' as the number 2. Any other value, and every value for marked enums,
                            ' goes to Enum.Parse, which ignores case, so "active" matches Active.
                            If Not Ref.IsEnumAsString AndAlso Not Ref.IsEnumAsInt Then
                                Dim num As Integer = 0
                                If Integer.TryParse(KVP.Value, num) Then
                                    Ref.SetValue(Destination, Nzint(KVP.Value))
                                    Continue For
                                End If
                            End If

                            ' Enum.Parse throws on text that names no member, and that aborts the
                            ' whole copy through the Catch.
                            Ref.SetValue(Destination, System.Enum.Parse(Ref.FieldType, Nz(KVP.Value, ""), True))
                        ElseIf GetType(ISerializable).IsAssignableFrom(Ref.FieldType) Then
                            ' A fresh instance is created with Activator.CreateInstance, so the
                            ' member type needs a parameterless constructor; Deserialize then
                            ' receives the raw stored string.
                            Dim des As ISerializable = Activator.CreateInstance(Ref.FieldType)
                            des.Deserialize(KVP.Value)
                            Ref.SetValue(Destination, des)
                        Else
                            ' Every other member type receives the value as text, through Nz.
                            Ref.SetValue(Destination, Nz(KVP.Value, ""))
                        End If
                    Next
                Case EnumListTypes.Properties
                    ' Uses GetProperties() with no flags for the reset pass, while the lookup
                    ' below uses an explicit case-insensitive public instance search.
                    Dim Props As PropertyInfo() = Destination.GetType.GetProperties()
                    For Each Prop As PropertyInfo In Props
                        If Prop.IsNonSerialized Then
                            'do nothing
                        ElseIf Prop.GetValue(Destination, Nothing) Is Nothing AndAlso Prop.PropertyType Is GetType(String) Then
                            Prop.SetValue(Destination, "", Nothing)
                        Else
                            'do nothing
                        End If
                    Next
                    For Each KVP As KeyValuePair(Of String, String) In Me
                        Dim Ref As PropertyInfo = Destination.GetType.GetProperty(KVP.Key, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
                        If Ref Is Nothing Then
                            If Not NotFoundDestination Is Nothing Then NotFoundDestination.AddOrUpdate(KVP.Key, KVP.Value, False)
                            Continue For
                        ElseIf Ref.PropertyType Is GetType(Boolean) Then
                            Ref.SetValue(Destination, Nzbool(KVP.Value, False), Nothing)
                        ElseIf Ref.PropertyType Is GetType(Integer) Then
                            Ref.SetValue(Destination, Nzint(KVP.Value), Nothing)
                        ElseIf Ref.PropertyType Is GetType(Int16) Then
                            Ref.SetValue(Destination, NzShort(KVP.Value), Nothing)
                        ElseIf Ref.PropertyType Is GetType(Decimal) Then
                            Ref.SetValue(Destination, Nzdec(KVP.Value), Nothing)
                        ElseIf Ref.PropertyType Is GetType(Long) Then
                            Ref.SetValue(Destination, Nzlng(KVP.Value), Nothing)
                        ElseIf Ref.PropertyType Is GetType(DateTime) Then
                            Ref.SetValue(Destination, Nzdate(KVP.Value), Nothing)
                        ElseIf IsEnum(Ref.PropertyType) Then
                            ' Same enum rule as the field branch: a plain integer string is stored
                            ' as a number only for unmarked enums.
                            If Not Ref.IsEnumAsString AndAlso Not Ref.IsEnumAsInt Then
                                Dim num As Integer = 0
                                If Integer.TryParse(KVP.Value, num) Then
                                    Ref.SetValue(Destination, Nzint(KVP.Value), Nothing)
                                    Continue For
                                End If
                            End If
                            Ref.SetValue(Destination, [Enum].Parse(Ref.PropertyType, Nz(KVP.Value, ""), True), Nothing)
                        ElseIf GetType(ISerializable).IsAssignableFrom(Ref.PropertyType) Then
                            Dim des As ISerializable = Activator.CreateInstance(Ref.PropertyType)
                            des.Deserialize(KVP.Value)
                            Ref.SetValue(Destination, des, Nothing)
                        Else
                            Ref.SetValue(Destination, Nz(KVP.Value, ""), Nothing)
                        End If
                    Next
                Case Else
                    ' Reached only if ListType holds a value outside the two enum members.
                    Throw New Exception("Type not supported")
            End Select

            Return Destination
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds JavaScript source text, not data: for keys id and name it yields
    ''' "'id='+id+'&amp;'+'name='+name", so each key must also be a variable name in scope where the
    ''' string is evaluated.
    ''' </summary>
    Public Function ToParameters_JavaScript() As String
        Dim Params As New List(Of String)
        For Each KVP In Me
            Params.Add(String.Format("'{0}='+{0}", HttpUtility.UrlEncode(KVP.Key)))
        Next
        Return String.Join("+'&'+", Params.ToArray)

    End Function
#End Region

#Region "Add Calls"
    ''' <summary>
    ''' The single entry point for inserts. A repeated key with an equal value (case-insensitive
    ''' under Option Compare Text) is logged and skipped. A repeated key with a different value is
    ''' detected by the exception message and raised as xDuplicateKeyException. Any other error,
    ''' such as a Nothing key, is rethrown with the key appended.
    ''' </summary>
    Public Overloads Sub Add(ByVal Key As String, ByVal Value As String)
        Try
            MyBase.Add(Key, Value)
        Catch Ex As Exception
            If ContainsKey(Key) AndAlso Item(Key) = Value Then
                Logger.Log(String.Format("Ignoring Duplicate Key Value Pair: {0} ({1})", Key, Ex.Message) & Key)
            ElseIf Ex.Message.Contains("An item with the same key has already been added.") Then
                Logger.Log(String.Format("An item with the same key has already been added: {0}", Key))
                Throw New xDuplicateKeyException(F("{0} (Key: {1})", Ex.Message, Key), Ex)
            Else
                Throw New Exception(F("{0} (Key: {1})", Ex.Message, Key), Ex)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Value = "" is also true for Nothing in VB, so both are skipped and False is returned.
    ''' </summary>
    Public Function AddIfNotEmpty(ByVal Key As String, ByVal Value As String) As Boolean
        If Value = "" Then
            Return False
        Else
            Add(Key, Value)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Only a value that is exactly zero is skipped; others are stored as text via Nz.
    ''' </summary>
    Public Function AddIfNotZero(ByVal Key As String, ByVal Value As Decimal) As Boolean
        If Value = 0 Then
            Return False
        Else
            Add(Key, Nz(Value))
            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies another dictionary, prefixing each key, e.g. prefix "old_" turns "id" into "old_id".
    ''' Duplicates follow the rules of the two-argument Add. Returns Me so calls can be chained.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As solvodexDictionary, Optional ByVal KeyPrefix As String = "") As solvodexDictionary
        For Each KVP In Source
            Add(KeyPrefix & KVP.Key, KVP.Value)
        Next
        Return Me
    End Function

    ''' <summary>
    ''' Parses query-string text such as "a=1&amp;b=x%20y" into decoded pairs.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As String) As solvodexDictionary
        Return Add(HttpUtility.ParseQueryString(Source))
    End Function

    ''' <summary>
    ''' The bytes are turned into text by the GetString extension and then parsed as a query string.
    ''' </summary>
    Public Overloads Function Add(ByVal Source() As Byte) As solvodexDictionary
        Return Add(Source.GetString(Nothing))
    End Function

    ''' <summary>
    ''' Keys are read from the collection. Entries with a Nothing key, such as "flag" in
    ''' "a=1&amp;flag" after ParseQueryString, become keys with "" values. A name with several
    ''' values, as in "a=1&amp;a=2", throws rather than keeping one of them.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As NameValueCollection, Optional ByVal KeyPrefix As String = "") As solvodexDictionary
        Try
            For Each Key As String In Source.Keys
                If Key Is Nothing Then
                    For Each si As String In Source.GetValues(Key)
                        If si <> "" Then Add(KeyPrefix & si, "")
                    Next
                Else
                    If Source.GetValues(Key).Length > 1 Then Throw New Exception(String.Format("Duplicate Keys Found: [{0}]", Nz(Key, "")))
                    Add(KeyPrefix & Key, Source(Key))
                End If
            Next
            Return Me
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Delegates to the DataView overload over the whole table.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As DataTable, ByVal KeyColumnName As String, ByVal ValueColumnName As String) As solvodexDictionary
        Return Add(New DataView(Source), KeyColumnName, ValueColumnName)
    End Function

    ''' <summary>
    ''' One entry per row; key and value cells pass through Nz before insertion, and repeated key
    ''' cells follow the duplicate rules of Add.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As DataView, ByVal KeyColumnName As String, ByVal ValueColumnName As String) As solvodexDictionary
        For Each DRV As DataRowView In Source
            Add(Nz(DRV(KeyColumnName), ""), Nz(DRV(ValueColumnName), ""))
        Next
        Return Me
    End Function

    ''' <summary>
    ''' Every column of the row's table becomes a key holding that row's cell value.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As DataRow) As solvodexDictionary
        For Each Col As DataColumn In Source.Table.Columns
            Add(Col.ColumnName, Nz(Source(Col), ""))
        Next
        Return Me
    End Function

    Public Overloads Function Add(ByVal Source As DataRowView) As solvodexDictionary
        Return Add(Source.Row)
    End Function

    ''' <summary>
    ''' For an enum type, each underlying integer becomes the key (via Nz) and the member name the
    ''' value. The For Each As Integer conversion assumes the enum's values fit in Integer.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As Type) As solvodexDictionary
        For Each si As Integer In [Enum].GetValues(Source)
            Add(Nz(si, ""), [Enum].GetName(Source, si))
        Next
        Return Me
    End Function

    Public Overloads Function Add(ByVal KVP As KeyValuePair(Of String, String)) As solvodexDictionary
        Add(KVP.Key, KVP.Value)
        Return Me
    End Function

    ''' <summary>
    ''' Session keys are copied with an optional prefix; values pass through Nz.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As HttpSessionStateBase, Optional ByVal KeyPrefix As String = "") As solvodexDictionary
        For Each Key As String In Source.Keys
            Add(KeyPrefix & Key, Nz(Source(Key), ""))
        Next
        Return Me
    End Function

    ''' <summary>
    ''' Flattens an object into entries by reflection over public fields or properties, skipping
    ''' members marked IsNonSerialized. Simple types are stored as text. A nested solvodexDictionary
    ''' is merged with the same prefix. Delegates are skipped. A nested IymwDictionary recurses with
    ''' prefix "Member.", e.g. field Address with City gives "Address.City". Members of any other
    ''' unhandled type throw.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As Object, ByVal ListType As EnumListTypes, Optional ByVal KeyPrefix As String = "") As solvodexDictionary
        Try
            Select Case ListType
                Case EnumListTypes.Fields
                    For Each i As FieldInfo In Source.GetType.GetFields(BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public)
                        If i.IsNonSerialized Then Continue For
                        Dim Value As Object = i.GetValue(Source)
                        Select Case i.FieldType
                            Case GetType(Boolean), GetType(Integer), GetType(Decimal), GetType(Int16), GetType(String), GetType(Long), GetType(Object), GetType(DateTime)
                                Add(KeyPrefix & i.Name, Nz(Value, ""))
                            Case GetType(solvodexDictionary)
                                If Not Value Is Nothing Then
                                    Add(DirectCast(Value, solvodexDictionary), KeyPrefix)
                                End If
                            Case Else
                                Select Case i.FieldType.BaseType
                                    Case GetType(MulticastDelegate)
                                        'do nothing
                                    Case GetType([Enum])
                                        ' Enum marked as string: added via Nz only when its
                                        ' numeric value is not 0, so a zero value leaves no key.
                                        ' Marked as int: stored as its number. Unmarked enums are
                                        ' not added at all.
                                        If i.IsEnumAsString AndAlso CInt(Value) <> 0 Then
                                            Add(KeyPrefix & i.Name, Nz(Value, ""))
                                        ElseIf i.IsEnumAsInt Then
                                            Add(KeyPrefix & i.Name, Nz(CInt(Value)))
                                        End If
                                    Case Else
                                        If GetType(IymwDictionary).IsAssignableFrom(i.FieldType) Then
                                            Dim iymw As IymwDictionary = DirectCast(Value, IymwDictionary)
                                            If Not iymw Is Nothing Then Add(iymw, iymw.ListType, KeyPrefix & i.Name & ".")
                                        ElseIf GetType(ISerializable).IsAssignableFrom(i.FieldType) Then
                                            Dim SerializableMember As ISerializable = DirectCast(Value, ISerializable)
                                            ' A null serializable member is stored as "",
                                            ' otherwise as its own Serialize text.
                                            Add(KeyPrefix & i.Name, If(SerializableMember Is Nothing, "", SerializableMember.Serialize))
                                        Else
                                            Throw New Exception(F("Unknown Field: {0}{CR}Type: {1} (Dictionary)", i.Name, i.FieldType.Name.ToString))
                                        End If
                                End Select
                        End Select
                    Next
                Case EnumListTypes.Properties
                    ' Properties use the same dispatch as fields, plus extra skips: generic
                    ' collections, DataRelationCollection, and a fixed list of type names.
                    Dim Props As PropertyInfo() = Source.GetType.GetProperties()
                    For Each prop As PropertyInfo In Props
                        If prop.IsNonSerialized Then Continue For
                        Dim Value As Object = prop.GetValue(Source, Nothing)
                        Select Case prop.PropertyType
                            Case GetType(Boolean), GetType(Integer), GetType(Decimal), GetType(Int16), GetType(String), GetType(Long), GetType(Object), GetType(DateTime)
                                Add(KeyPrefix & prop.Name, Nz(Value, ""))
                            Case GetType(solvodexDictionary)
                                If Not Value Is Nothing Then
                                    Add(DirectCast(Value, solvodexDictionary), KeyPrefix)
                                End If
                            Case Else
                                Select Case prop.PropertyType.BaseType
                                    Case GetType(MulticastDelegate)
                                        'do nothing
                                    Case GetType([Enum])
                                        If prop.IsEnumAsString AndAlso CInt(Value) <> 0 Then
                                            Add(KeyPrefix & prop.Name, Nz(Value, ""))
                                        ElseIf prop.IsEnumAsInt Then
                                            Add(KeyPrefix & prop.Name, Nz(CInt(Value)))
                                        End If
                                    Case Else
                                        If GetType(IymwDictionary).IsAssignableFrom(prop.PropertyType) Then
                                            Dim iymw As IymwDictionary = DirectCast(Value, IymwDictionary)
                                            If Not iymw Is Nothing Then Add(iymw, iymw.ListType, KeyPrefix & prop.Name & ".")
                                        ElseIf prop.PropertyType.FullName.StartsWith("System.Collections.Generic") Then
                                            'do nothing
                                        ElseIf prop.PropertyType.FullName.StartsWith("System.Data.DataRelationCollection") Then
                                            'do nothing
                                        Else
                                            ' Matched by simple type name only, so same-named
                                            ' types from any namespace take these branches.
                                            Select Case prop.PropertyType.Name.ToString
                                                Case "solvodexObject", "solvodexBoolean", "solvodexString", "solvodexInteger", "solvodexDecimal"
                                                    Add(KeyPrefix & prop.Name, Nz(Value, ""))
                                                Case "clsPrimaryKey", "clsBase", "clsBase_List", "KVP_Value_List", "clsBase_LowLevel", "solvodexSQL_LowLevel", "List`1", "solvodexSQL"
                                                    'do nothing
                                                Case Else
                                                    ' Any property type not covered above stops the
                                                    ' whole flattening, and the exception is logged and
                                                    ' rethrown.
                                                    Throw New Exception(F("Unknown Property: {0}{CR}Type: {1} (Dictionary)", prop.Name, prop.PropertyType.Name.ToString))
                                            End Select
                                        End If
                                End Select
                        End Select
                    Next
                Case Else
                    Throw New Exception("Type not supported")
            End Select

            Return Me
        Catch Ex As Exception
            Throw Logger.LogException_LogOnly(Ex)
        End Try
    End Function

    ''' <summary>
    ''' Each string becomes both key and value, so a repeated string is logged and ignored rather
    ''' than thrown.
    ''' </summary>
    Public Overloads Function Add(ByVal Source As List(Of String)) As solvodexDictionary
        For Each si In Source
            Add(si, si)
        Next
        Return Me
    End Function
#End Region

#Region "AddOrUpdate"
    ''' <summary>
    ''' Inserts a missing key, or overwrites an existing one. With UpdateOnlyIfEmpty, only a current
    ''' value of "" or Nothing (equal under VB string rules) is replaced.
    ''' </summary>
    Public Sub AddOrUpdate(ByVal CheckKey As String, ByVal Value As String, Optional ByVal UpdateOnlyIfEmpty As Boolean = False)
        If ContainsKey(CheckKey) Then
            If UpdateOnlyIfEmpty Then
                If Item(CheckKey) = "" Then
                    Item(CheckKey) = Value
                Else
                    'do nothing
                End If
            Else
                Item(CheckKey) = Value
            End If
        Else
            Add(CheckKey, Value)
        End If
    End Sub
#End Region

#Region "Remove"
    ''' <summary>
    ''' Checks for the key first, so a missing key is a silent no-op.
    ''' </summary>
    Public Sub RemoveIfExists(ByVal Key As String)
        If ContainsKey(Key) Then Remove(Key)
    End Sub
#End Region

#Region "TryGetValue"
    ''' <summary>
    ''' The base call resets Value to Nothing when the key is missing, so the result always comes
    ''' from Nz of the stored value or of Nothing.
    ''' </summary>
    Public Function TryGetValue(ByVal Key As String) As String
        Dim Value As String = ""
        MyBase.TryGetValue(Key, Value)
        Return Nz(Value)
    End Function

    Public Function TryGetValue_Trim(ByVal Key As String) As String
        Return TryGetValue(Key).Trim
    End Function

    ''' <summary>
    ''' Trimmed form of the first-match lookup across several candidate keys.
    ''' </summary>
    Public Function TryGetValue_Trim(ByVal ParamArray Keys() As String) As String
        Return TryGetValue(Keys).Trim
    End Function

    ''' <summary>
    ''' Returns the value of the first key present, e.g. Keys ("email","mail") with only "mail"
    ''' stored gives mail's value. Each miss resets Value to Nothing, so nothing carries over from
    ''' earlier keys. A Nothing array falls straight to Nz of "".
    ''' </summary>
    Public Function TryGetValue(ByVal ParamArray Keys() As String) As String
        Dim Value As String = ""
        If Not Keys Is Nothing Then
            For Each sKey As String In Keys
                If MyBase.TryGetValue(sKey, Value) Then
                    Exit For
                Else
                    'do nothing
                End If
            Next
        End If
        Return Nz(Value)
    End Function
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Holds nothing to release; it only suppresses finalization, which lets instances sit in Using
    ''' blocks.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
