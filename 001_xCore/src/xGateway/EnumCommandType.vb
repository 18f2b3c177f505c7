' Enumerates the command types a gateway request can carry, grouped by prefix such as card, check,
' report, EBT, gift, device and settlement. Values are implicit integers counting up from None,
' except where pinned, so inserting or reordering members shifts every later unpinned value.
Namespace xGateway
Public Enum EnumCommandType
    ''' <summary>
    ''' None is 0, the value an unassigned field of this type holds.
    ''' </summary>
    None
    CC_Sale
    CC_AuthOnly
    CC_Capture
    CC_PostAuth
    CC_VoidRelease
    CC_Credit
    CC_Void
    CC_CreditVoid
    CC_Refund

    CC_Save
    CC_VoidRefund
    CC_Settle
    CC_Balance
    Check_Sale
    Check_Credit
    Check_Void
    Check_Save
    Check_Refund
    Check_VoidRefund

    Report_Approved
    Report_Declined
    Report_Log
    Report_All
    Report_Auth
    Report_Transaction
    Report_Transactions
    Report_Liability
    Report_RequestResponse
    Report_GiftApproved
    Report_GiftSummary
    Report_GiftDetailed
    Report_Batch
    Report_Close
    Report_CurDay
    Report_PrevDay
    Report_ThirdDay
    Report_EBTWApl
    Ebtfs_AuthOnly

    Ebtfs_Sale
    Ebtfs_Return
    Ebtfs_Credit
    Ebtfs_Balance
    Ebtfs_Voucher
    Ebtfs_Void
    Ebtcb_AuthOnly
    Ebtcb_Cash
    Ebtcb_Sale
    Ebtcb_Balance

    Ebtcb_Void
    Ebtw_AuthOnly
    Ebtw_Capture
    Ebtw_Sale
    Ebtw_Balance
    Ebtw_Voucher
    Ebtw_Void
    Fraud_Submit
    Fraud_ReSubmit
    Fraud_Adjust

    Fraud_Save
    Gift_Issue
    Gift_Redeem
    Gift_Balance
    Gift_AddCard
    Gift_Deactivate
    Gift_Activate
    Admin_GiftAddCard
    Gift_Expire
    Grant_Void

    Grant_Recommendation
    Trn_Signature
    EMV_CAPK
    File_EMVRead
    OOS_Validate
    Report_RecentBatches 'installed 12-jul-07
    EMV_AID 'installed 5-nov-09
    CC_Encrypt
    Cash_Sale
    CC_Adjust
    CC_Authenticate3D

    ''' <summary>
    ''' Implicit counting already reaches 80 here, since CC_Authenticate3D is 79; the explicit value
    ''' keeps this member and everything below fixed if members are added above.
    ''' </summary>
    Device_SendData = 80 'used to be soft val 40
    Device_GetData
    Device_GetSignature
    Device_GetFormEvent
    Device_ShowWelcomeScreen
        Device_Download
        Device_GetScreenshot
        Device_GetSignatureData 'used to be GetSignature
        Device_ShowItems        'used to be soft val 41.
        Device_Initialize

        ''' <summary>
        ''' Counting continues from Device_SendData: Device_Initialize is 89, so Report_MerMCC is
        ''' 90.
        ''' </summary>
        Report_MerMCC
        ERP_UpdateStatus
        ERP_FulfillOrder
        ERP_CancelOrder
        Settle_Closed
        Check_Adjust
    L3
    Xfer_Out
    Xfer_In

    Admin_BuildResponseOutgoing
    Report_Net
    Xfer_Void
    Xfer_Refund
    CC_Uncapture
    Report_Related
    Settle_GetUnsettledBatches
    Settle_Batch
    Report_GetUnsettledBatches
    Settle_ClearingFile
    Settle_GetUnprocessedClearingFiles
    Settle_ProcessAckFile
    CC_Lookup
    EbtOnline_Initiate

    EbtOnline_Balance
    EbtOnline_FsSale
    EbtOnline_CbSale
    EbtOnline_Refund
    EbtOnline_Void
    CC_SplitCapture
    Report_InProgressTransactions
    ''' <summary>
    ''' Admin_FieldEdit comes out as 120; appending after it leaves all existing values unchanged.
    ''' </summary>
    Admin_FieldEdit
End Enum
End Namespace
