' Callback signature receiving a transaction's request and response on completion.
Namespace xGateway.Transaction
    Public Delegate Sub OnTransactionComplete(ByVal Request As Request, ByVal Response As Response)

End Namespace
