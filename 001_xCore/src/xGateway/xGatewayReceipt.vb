' Turns transaction responses into printable merchant or customer receipts, optionally translated
' into Canadian French. Both print routines build a print dictionary through
' ResponseToDictionaryPrint, print it only when it holds entries, and then flag the response as
' printed. ResponseToDictionaryPrint passes Localize as the translation callback. Option Compare
' Text makes every string comparison here case-insensitive, including the Select Case matching in
' Localize and the status check in AddSignature.
Option Compare Text

Imports xCore.xGateway
Imports xCore.xGateway.Receipt

Namespace xGateway
''' <summary>
''' Carries card-entry values alongside the dictionary contract; the list type defaults to Fields
''' and there are no additional parameters.
''' </summary>
Public Class TempStore
  Implements IymwDictionary

  Public Property AdditionalParameters As solvodexDictionary = Nothing Implements IymwDictionary_Core.AdditionalParameters
  Public Property ListType As solvodexDictionary.EnumListTypes = solvodexDictionary.EnumListTypes.Fields Implements IymwDictionary.ListType

  Public xCardNum As String
  Public xDUKPT As String
  Public xExp As String
  Public xMagstripe As String
End Class

Public Module xGatewayReceipt

  Public Const MSG_Amount As String = "Amount"
  Public Const MSG_ServiceFee As String = "Service Fee"
  Public Const MSG_ConvenienceFee As String = "Convenience Fee"
  Public Const MSG_TotalPayments As String = "Total Payments"
  Public Const MSG_Batch As String = "Batch #:"
  Public Const MSG_Date_Time As String = "Date/Time:"

  Public Const MSG_MERCHANT_COPY As String = "MERCHANT COPY"
  Public Const MSG_CUSTOMER_COPY As String = "CUSTOMER COPY"
  Public Const MSG_Unknown_CVM As String = "Unknown CVM:"
  Public Const MSG_Declined_by_host_or_by_card As String = "Declined by host or by card"
  Public Const MSG_Communication_Error As String = "Communication Error"
  Public Const MSG_Cancelled_by_User As String = "Cancelled by User"
  Public Const MSG_Timed_out_on_User_Input As String = "Timed out on User Input"
  Public Const MSG_Transaction_Function_Not_Completed As String = "Transaction/Function Not Completed"
  Public Const MSG_Batch_Empty As String = "Batch Empty"
  Public Const MSG_Declined_by_Merchant As String = "Declined by Merchant"
  Public Const MSG_Invalid_ECR_Parameter As String = "Invalid ECR Parameter"
  Public Const MSG_Terminal_busy_or_in_Stand_Alone_mode As String = "Terminal busy or in Stand-Alone mode"


  ''' <summary>
  ''' Errors are logged and then rethrown through the value LogException_LogOnly returns; the
  ''' Finally block logs the exit on every path.
  ''' </summary>
  Public Sub PrintMerchantReceipt(ByVal Response As xCore.xGateway.Transaction.Response, ByVal PrinterName As String, ByVal LanguageCulture As Receipt.EnumLanguage)
    Try
      Logger.Log("Enter")
      Logger.Log("Printer: " & PrinterName)

      ' An empty or Nothing printer name means no printer is set up, so nothing is printed and the
      ' response stays unflagged.
      If PrinterName = "" Then Exit Sub

      Dim Prt As solvodexDictionaryPrint = ResponseToDictionaryPrint(Response, True, PrinterName, LanguageCulture)
      If Prt.Count <> 0 Then
        ' When the running application's product name matches this value, printing runs on a
        ' background thread. In that case xReceiptPrinted is set as soon as the job is queued,
        ' before printing has finished.
        If solvodexCore.ApplicationProductName = "PaymentEngineExt" Then
          Logger.BackgroundThread(AddressOf Prt.Print, Nothing)
        Else
          Prt.Print()
        End If
        Response.xReceiptPrinted = True
      End If

    Catch ex As Exception
      Throw Logger.LogException_LogOnly(ex, "")
    Finally
      Logger.Log("Exit")
    End Try

  End Sub

  ''' <summary>
  ''' Same flow as the merchant receipt, but always prints on the caller's thread, leaves out the
  ''' CVM section, and lets exceptions propagate without logging them.
  ''' </summary>
  Public Sub PrintCustomerReceipt(ByVal Response As xCore.xGateway.Transaction.Response, ByVal PrinterName As String, ByVal LanguageCulture As Receipt.EnumLanguage)
    Logger.Log("Enter")
    Logger.Log("Printer: " & PrinterName)

    If PrinterName <> "" Then
      Dim Prt As solvodexDictionaryPrint = ResponseToDictionaryPrint(Response, False, PrinterName, LanguageCulture)
      If Prt.Count <> 0 Then
        Prt.Print()
        Response.xReceiptPrinted = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' Sections are added in a fixed order: header, body 1, the CVM block (merchant copy only), body
  ''' 3, footer, and then the copy label. The returned dictionary is not printed here.
  ''' </summary>
  Public Function ResponseToDictionaryPrint(ByVal Response As xCore.xGateway.Transaction.Response, ByVal MerchantCopy As Boolean, ByVal PrinterName As String, ByVal Language As Receipt.EnumLanguage) As solvodexDictionaryPrint
    Dim Dct As New solvodexDictionaryPrint(PrinterName, Nothing)
    ' Localize is supplied with the chosen language, so receipt text can be translated when the
    ' dictionary renders it.
    Dct.Localization(Language, AddressOf Localize)
    Dct.Add(Response._ReceiptHeader, "Header")
    Dct.Add(Response._ReceiptBody1, "Body1")
    If MerchantCopy Then Dct.Add(Response._ReceiptBody2_CVM, "Body2")
    Dct.Add(Response._ReceiptBody3, "Body3")
    Dct.Add(Response._ReceiptFooter, "Footer")
    If MerchantCopy Then
      Dct.AddLine(MSG_MERCHANT_COPY, "", True)
    Else
      Dct.AddLine(MSG_CUSTOMER_COPY, "", True)
    End If

    Return Dct

  End Function

  ''' <summary>
  ''' English and any unlisted language return Text unchanged. For fr_CA, known English phrases map
  ''' to fixed French strings, and anything unrecognised falls through unchanged. For example,
  ''' Localize("Batch #:", fr_CA) returns "No Lot:", and because comparisons are case-insensitive,
  ''' "approved" also matches and yields "Approuvé".
  ''' </summary>
  Public Function Localize(ByVal Text As String, ByVal Language As Receipt.EnumLanguage) As String

    Select Case Language
      Case EnumLanguage.en_US
        Return Text

      Case EnumLanguage.fr_CA

        Select Case Text
          Case MSG_Amount
            Return "Montant"
          Case MSG_ServiceFee
            Return "Frais de Service"
          Case MSG_ConvenienceFee
            Return "Frais de Commodité"
          Case MSG_TotalPayments
            Return "Total Paiements"
          Case MSG_Date_Time
            Return "Date/Heure:"

          Case MSG_MERCHANT_COPY
            Return "COPIE MERCHAND"
          Case MSG_CUSTOMER_COPY
            Return "COPIE CLIENT"
          Case MSG_Declined_by_host_or_by_card
            Return "Refusé par hôte ou par carte"
          Case MSG_Communication_Error
            Return "Erreur de communication"
          Case MSG_Cancelled_by_User
            Return "Annulé par l'utilisateur"
          Case MSG_Timed_out_on_User_Input
            Return "Expiré par l'utilisateur"
          Case MSG_Transaction_Function_Not_Completed
            Return "Transaction / Fonction pas achevé"
          Case MSG_Batch_Empty
            Return "Lot Vide"
          Case MSG_Declined_by_Merchant
            Return "Refusé par marchand"
          Case MSG_Invalid_ECR_Parameter
            Return "Paramètre ECR non valide"
          Case MSG_Terminal_busy_or_in_Stand_Alone_mode
            Return "Terminal occupé ou en mode autonome"
          Case MSG_Batch
            Return "No Lot:"
          Case MSG_Unknown_CVM
            Return "CVM Inconnue:"

          Case "Savings"
            Return "Compte d'epargne"
          Case "Checking"
            Return "Compte-cheques"

          Case "No Signature Required"
            Return "Signature Non Requise"
          Case "Verified by PIN"
            Return "Verifie par NIP"
          Case "PIN Verification Failed"
            Return "Vérification de NIP Échec"

          Case "Approved"
            Return "Approuvé"
          Case "Declined"
            Return "Refusé"
          Case "Error"
            Return "Erreur"

          Case "CC Sale"
            Return "CC VENTE"
          Case "CC Credit"
            Return "CC CRÉDIT"
          Case "CC Refund"
            Return "CC RETOUR"

          Case "Chip"
            Return "Puce"
          Case "Proximity"
            Return "Proximité "
          Case "Keyed"
            Return "Carte Man. Présente"
          Case "Swipe"
            Return "Glissé"

          Case "Signature on file"
            Return "Signature au dossier"
          Case "Cardholder Signature"
            Return "Signature du Titulaire"

          Case "I AGREE TO PAY ABOVE TOTAL AMOUNT"
            Return "J'ACCEPTE DE PAYER LE MONTANT TOTAL CI-DESSUS"

          Case "ACCORDING TO CARD ISSUER AGREEMENT"
            Return "CONFORMÉMENT SELON L'ENTENTE D'ÉMETTEUR DE CARTE"

          Case Else
            Return Text

        End Select

      Case Else
        Return Text
    End Select

  End Function

  ''' <summary>
  ''' Adds nothing unless the status is "Approved". A signature value longer than three characters
  ''' counts as a signature on file.
  ''' </summary>
  Private Sub AddSignature(ByVal R As Receipt, ByVal Receipt As solvodexDictionaryLines)
    Dim SignatureOnFile As Boolean
    If R.xStatus = "Approved" Then
      If R.xSignature.Length > 3 Then SignatureOnFile = True
      ' If any endorsement line has text, all six are printed, including the blank ones. The
      ' agreement wording is printed only when there are no endorsements and no signature on file.
      If R.xEndorse1 & R.xEndorse2 & R.xEndorse3 & R.xEndorse4 & R.xEndorse5 & R.xEndorse6 <> "" Then
        Receipt.AddLine(R.xEndorse1, "", True)
        Receipt.AddLine(R.xEndorse2, "", True)
        Receipt.AddLine(R.xEndorse3, "", True)
        Receipt.AddLine(R.xEndorse4, "", True)
        Receipt.AddLine(R.xEndorse5, "", True)
        Receipt.AddLine(R.xEndorse6, "", True)
      ElseIf Not SignatureOnFile Then
        Receipt.AddLine("I AGREE TO PAY ABOVE TOTAL AMOUNT", "", True)
        Receipt.AddLine("ACCORDING TO CARD ISSUER AGREEMENT", "", True)
      End If
      ' With a signature on file, a single notice line is printed. Otherwise two blank spacer
      ' lines and a signature rule are printed, followed by the cardholder name, or "Cardholder
      ' Signature" when Nz treats the name as empty.
      If SignatureOnFile Then
        Receipt.AddLine("Signature on file", "", True)
      Else
        Receipt.AddLine(" ", "", False)
        Receipt.AddLine(" ", "", False)
        Receipt.AddLine("x_____________________________", "", True)
        Receipt.AddLine(solvodexCore.Nz(R.xName, "Cardholder Signature"), "", True)
      End If
    End If

  End Sub

End Module
End Namespace
