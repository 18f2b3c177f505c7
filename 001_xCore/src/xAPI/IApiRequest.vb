Namespace xAPI
''' <summary>A request body posted as JSON by ApiHttpClient.</summary>
Public Interface IApiRequest
End Interface
End Namespace
