Imports System.IO
Imports xCore.xGateway

''' <summary>Receipt text in English and French, printed to a file.</summary>
Public Class ReceiptTests

    Private Shared Function ApprovedSale() As Transaction.Response
        Dim Reply As New Transaction.Response(New xCore.solvodexDictionary("xResult=A&xStatus=Approved&xRefNum=7"))
        Reply._ReceiptHeader.AddLine("Demo Store", "", True)
        Reply._ReceiptBody1.AddLine("CC Sale", "", False)
        Reply._ReceiptBody1.AddLine(xGatewayReceipt.MSG_Amount, "$12.50", False)
        Reply._ReceiptBody2_CVM.AddLine("Verified by PIN", "", True)
        Reply._ReceiptBody3.AddLine("Approved", "", True)
        Return Reply
    End Function

    <Theory>
    <InlineData(Receipt.EnumLanguage.en_US, "CC Sale|Amount|Verified by PIN|Approved|MERCHANT COPY")>
    <InlineData(Receipt.EnumLanguage.fr_CA, "CC VENTE|Montant|Verifie par NIP|Approuvé|COPIE MERCHAND")>
    Public Sub MerchantReceipt_IsPrintedInTheLanguage(Language As Receipt.EnumLanguage, Expected As String)
        Dim PrinterFile As String = Path.Combine(Path.GetTempPath(), "xCore-receipt-" & Guid.NewGuid().ToString("N") & ".txt")
        Dim Reply As Transaction.Response = ApprovedSale()
        Try
            xGatewayReceipt.PrintMerchantReceipt(Reply, PrinterFile, Language)

            Dim Printed As String = File.ReadAllText(PrinterFile)
            For Each Text As String In Expected.Split("|"c)
                Assert.Contains(Text, Printed)
            Next
            Assert.Contains("Demo Store", Printed)
            Assert.Contains("$12.50", Printed)
            Assert.True(Reply.xReceiptPrinted)
        Finally
            File.Delete(PrinterFile)
        End Try
    End Sub

    <Fact>
    Public Sub CustomerCopy_LeavesOutTheCvmLines()
        Dim Text As String = xGatewayReceipt.ResponseToDictionaryPrint(ApprovedSale(), False, "unused.txt", Receipt.EnumLanguage.en_US).ToString()

        Assert.DoesNotContain("Verified by PIN", Text)
        Assert.EndsWith("CUSTOMER COPY", Text)
    End Sub

    <Fact>
    Public Sub NoPrinterName_PrintsNothing()
        Dim Reply As Transaction.Response = ApprovedSale()
        xGatewayReceipt.PrintMerchantReceipt(Reply, "", Receipt.EnumLanguage.en_US)
        Assert.False(Reply.xReceiptPrinted)
    End Sub
End Class
