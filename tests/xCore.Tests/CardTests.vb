Imports xCore.CreditCards
Imports xCore.xGateway

''' <summary>Card and track parsing, EMV data, Luhn and expiry validation.</summary>
Public Class CardTests
    Private Const Track1 As String = "%B4111111111111111^DOE/JOHN^2512201000000000000?"
    Private Const Track2 As String = ";4111111111111111=25122010000000000000?"

    <Fact>
    Public Sub Swipe_IsParsedIntoCardFields()
        Dim Card As CreditCardInfo = xCore.solvodexParse.solvodexParse.CreditCard(Track1 & Track2, True)

        Assert.Equal("4111111111111111", Card.CardNumber)
        Assert.Equal("1225", Card.Exp)
        Assert.Equal("JOHN DOE", Card.Name)
        Assert.Equal(Track1, Card.GetTrack1())
        Assert.Equal(Track2, Card.GetTrack2())
        Assert.Equal("411111", Card.Bin(6))
        Assert.Equal("201", xCore.solvodexParse.solvodexParse.ParseServiceCode(Card.MagStripe))
        Assert.True(xCore.solvodexParse.solvodexParse.IsEMVServiceCode(Card.MagStripe))
    End Sub

    <Theory>
    <InlineData("4111111111111111=25122010000000", "4111111111111111", "1225")>
    <InlineData("%B5454545454545454^DOE/JANE^3001101?", "5454545454545454", "0130")>
    Public Sub SingleTrack_IsParsed(Swipe As String, Number As String, Exp As String)
        Dim Card As CreditCardInfo = xCore.solvodexParse.solvodexParse.CreditCard(Swipe, True)

        Assert.Equal(Number, Card.CardNumber)
        Assert.Equal(Exp, Card.Exp)
    End Sub

    <Theory>
    <InlineData(";4111111111111112=2512201?")>
    <InlineData(";4111111111111111=2513201?")>
    <InlineData(";411111=2512201?")>
    Public Sub BadSwipe_IsRejected(Swipe As String)
        Dim ex = Assert.Throws(Of Exception)(Function() xCore.solvodexParse.solvodexParse.CreditCard(Swipe, True))
        Assert.Equal("Invalid Trackdata", ex.Message)
    End Sub

    <Fact>
    Public Sub Cvv_LengthDependsOnCardType()
        Assert.Equal("", xCore.solvodexValidate.CreditCard.CVV("1234", "378282246310005"))
        Assert.Equal("Invalid CVV Length (3)", xCore.solvodexValidate.CreditCard.CVV("123", "378282246310005"))
        Assert.Equal("", xCore.solvodexValidate.CreditCard.CVV("123", "4111111111111111"))
    End Sub

    <Fact>
    Public Sub EmvTags_AreParsed()
        Dim Data As Byte() = Nothing
        Assert.True(xCore.solvodexExtensions.TryHexToBytes("9F2701805A0241119F270140", Data))

        Dim Tags = xCore.solvodexParse.EMV.ParseTags(Data, 0)

        Assert.Equal("80", Tags("xTag9F27"))
        Assert.Equal("4111", Tags("xTag5A"))
        Assert.Equal("40", Tags("xTag9F27_1"))
    End Sub

    <Theory>
    <InlineData("80", False)>
    <InlineData("00", True)>
    Public Sub Contactless_RefusedOnlyForAnAacCryptogram(Tag9F27 As String, Refused As Boolean)
        Assert.Equal(Refused, xCore.solvodexValidate.Misc.ContactlessCardSupported(Tag9F27) <> "")
    End Sub

    <Theory>
    <InlineData("4111111111111111", "cc:sale", "")>
    <InlineData("4111111111111112", "cc:sale", "Invalid Card")>
    <InlineData("5076950000000000", "ebt:sale", "")>
    <InlineData("4111111111111111", "ebt:sale", "Invalid EBT Card (411111)")>
    Public Sub CardNumber_NoMask(Number As String, Command As String, Expected As String)
        Assert.Equal(Expected, xCore.solvodexValidate.CreditCard.CreditCard_NoMask(Number, Command))
    End Sub

    <Theory>
    <InlineData("0320", True, True)>
    <InlineData("1330", False, False)>
    Public Sub Expiry_Failures(Exp As String, Expired As Boolean, Valid As Boolean)
        Assert.Equal(Expired, xCore.solvodexValidate.CreditCard.Exp_Expired(Exp))
        Assert.Equal(Valid, xCore.solvodexValidate.CreditCard.Exp_Valid(Exp))
    End Sub

    <Fact>
    Public Sub SetExpirationDate_WritesMMYY()
        Dim Req As New xGateway.Transaction.Request()
        Req.SetExpirationDate(3, 2099, True)
        Assert.Equal("0399", Req.xExp)
        Assert.Throws(Of Exception)(Sub() Req.SetExpirationDate(3, 2020, True))
    End Sub
End Class
