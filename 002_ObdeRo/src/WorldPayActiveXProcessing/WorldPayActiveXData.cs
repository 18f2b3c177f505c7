/// <summary>
/// The same values as WorldPayTransactionData, WorldPayCardData and WorldPayBatchSummaryData,
/// for the WorldPayActiveXRequest builders.
/// </summary>
public class WorldPayActiveXTransactionData : WorldPayTransactionData
{
}

public class WorldPayActiveXCardData : WorldPayCardData
{
}

public class WorldPayActiveXBatchSummaryData : WorldPayBatchSummaryData
{
}

namespace WorldPayActiveXConfiguration
{
}
