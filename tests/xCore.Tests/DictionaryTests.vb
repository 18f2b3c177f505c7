Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Linq

''' <summary>The key/value dictionary, settings files, text helpers and serial framing.</summary>
Public Class DictionaryTests

    <Fact>
    Public Sub QueryText_RoundTrips()
        Dim D As New xCore.solvodexDictionary("a+b=x%26y&c=x%20y")
        Assert.Equal("a+b=x%26y&c=x+y", D.ToString())
        Assert.Equal(D.ToString(), New xCore.solvodexDictionary(D.ToString()).ToString())
    End Sub

    <Fact>
    Public Sub EmptyZeroFalse_AreDroppedOnRequest()
        Dim D As New xCore.solvodexDictionary("a=1&b=0&c=0.00&d=false&e=&f=x")
        Assert.Equal("a=1&f=x", D.ToString(True))
    End Sub

    <Fact>
    Public Sub TryGetValue_TakesTheFirstKeyPresent()
        Dim D As New xCore.solvodexDictionary("Primary=1&Second=2")
        Assert.Equal("2", D.TryGetValue("second", "primary"))
        Assert.Equal("1", D.TryGetValue("Missing", "primary"))
        Assert.Equal("", D.TryGetValue("Missing"))
    End Sub

    <Fact>
    Public Sub DuplicateKey_WithOtherValue_Throws()
        Dim D As New xCore.solvodexDictionary("Key", "a")
        D.Add("KEY", "A")
        Assert.Throws(Of xCore.xDuplicateKeyException)(Sub() D.Add("key", "b"))
        Assert.Equal(1, D.Count)
    End Sub

    Public Class Holder
        Public Property Count As Short = 3
        Public Property Settings As xCore.solvodexCore.SettingsBase
    End Class

    <Fact>
    Public Sub ObjectMembers_ShortAndNested_AreReadAndFilled()
        Dim D As New xCore.solvodexDictionary(New Holder, xCore.solvodexDictionary.EnumListTypes.Properties)
        Assert.Equal("3", D("Count"))

        D.Add(New Holder With {.Settings = New xCore.solvodexCore.SettingsBase With {.Merchant_DBA = "Diner"}}, xCore.solvodexDictionary.EnumListTypes.Properties, "Outer.")
        Assert.Equal("Diner", D("Outer.Settings.Merchant_DBA"))

        Dim Filled As Holder = New xCore.solvodexDictionary("Count=7").ToClass(Of Holder)(Nothing, xCore.solvodexDictionary.EnumListTypes.Properties)
        Assert.Equal(7S, Filled.Count)
    End Sub

    <Fact>
    Public Sub Settings_SaveThenLoad_KeepsValues()
        Dim FileName As String = Path.Combine(Path.GetTempPath(), "xCore-settings-" & Guid.NewGuid().ToString("N") & ".csv")
        Try
            Dim Saved As New xCore.solvodexCore.SettingsBase With {.Merchant_DBA = "Joe's Diner, Main St", .RequireCVV = False, .FormHeight = 300}
            Saved.AdditionalParameters.Add("Extra", "1")
            Saved.Save(FileName)

            Dim Loaded As New xCore.solvodexCore.SettingsBase
            Loaded.Load(FileName)

            Assert.Equal("Joe's Diner, Main St", Loaded.Merchant_DBA)
            Assert.False(Loaded.RequireCVV)
            Assert.Equal(300, Loaded.FormHeight)
            Assert.Equal("1", Loaded.AdditionalParameters("Extra"))
        Finally
            File.Delete(FileName)
        End Try
    End Sub

    <Fact>
    Public Sub TextHelpers_KeepFirstLineAndXmlShape()
        Assert.Equal("one", xCore.solvodexCore.GetFirstLine("one" & vbCrLf & "two"))
        Assert.Equal("one", xCore.solvodexCore.GetFirstLine("one"))

        Dim XML As String = "<a><b /><c x=""1"">t</c></a>"
        Dim Readable As String = xCore.solvodexCore.XMLToReadableString(XML)
        Assert.True(XNode.DeepEquals(XElement.Parse(XML), XDocument.Parse(Readable).Root), Readable)
    End Sub

    <Fact>
    Public Sub Framing_AddsAndChecksStxEtxLrc()
        Dim Framed As Byte() = xCore.solvodexCore.STX_ETX_LRC(New Byte() {&H41, &H42, &H43})

        Assert.Equal(New Byte() {2, &H41, &H42, &H43, 3, &H41 Xor &H42 Xor &H43 Xor 3}, Framed)
        Assert.True(xCore.solvodexCore.IsSTX_ETX_LRC(Framed))
        Assert.Equal(New Byte() {&H41, &H42, &H43}, xCore.solvodexCore.RemoveSTX_ETX_LRC(Framed))

        Framed(2) = &H44
        Assert.False(xCore.solvodexCore.IsSTX_ETX_LRC(Framed))
        Assert.Equal("Invalid Data Framing", Assert.Throws(Of Exception)(Function() xCore.solvodexCore.RemoveSTX_ETX_LRC(Framed)).Message)
    End Sub

    <TypeConverter(GetType(xCore.xEnum.EnumStringTypeConverter(Of Tender)))>
    Public Enum Tender
        <Description("Credit Card")> Credit
        Cash
    End Enum

    <Fact>
    Public Sub EnumDescriptions_KeepTheirCase()
        Assert.Equal("Credit Card", xCore.xEnum.ConvertToString(Tender.Credit))
        Assert.Equal(Tender.Credit, xCore.xEnum.ConvertFrom(Of Tender)("credit card"))
    End Sub

    <Theory>
    <InlineData("1.2.1", "1.2", 1)>
    <InlineData("1.2", "1.2.1", -1)>
    <InlineData("1.2.0", "1.2", 0)>
    Public Sub Versions_CompareByNumericParts(X As String, Y As String, Expected As Integer)
        Dim VX As New xCore.ProgramVersion(X & "_x86_v4.5")
        Dim VY As New xCore.ProgramVersion(Y & "_x86_v4.5")

        Assert.Equal(Expected > 0, VX > VY)
        Assert.Equal(Expected < 0, VX < VY)
    End Sub

    <Fact>
    Public Sub Versions_RefuseMixedBuilds()
        Dim Rc As New xCore.ProgramVersion("1.2.3_x86_v4.0-rc")
        Assert.Throws(Of InvalidOperationException)(Function() Rc > New xCore.ProgramVersion("1.2.3_x86_v4.0"))
    End Sub
End Class
