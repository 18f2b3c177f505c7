-- Schema of the live SQL Server stand-in (SqlHelper), written into a new RMSLive.db: the tables,
-- views and stored-procedure bodies the program's live queries use. Same T-SQL reading as the
-- local database (IDENTITY keys, BIT, '+' joining text).
CREATE TABLE [Customer] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CustomerCode] NVARCHAR(20), [FirstName] NVARCHAR(100), [LastName] NVARCHAR(100));
CREATE TABLE [Token] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [TokenCode] NVARCHAR(20), [Invno] NVARCHAR(20), [StartTime] NVARCHAR(20), [EndTime] NVARCHAR(20));
CREATE TABLE [InvoiceMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [BLID] INT, [InvType] NVARCHAR(20), [InvNo] NVARCHAR(20), [InvDate] NVARCHAR(30), [InvTime] NVARCHAR(20), [Customer] INT, [PayMode] INT, [PayStatus] NVARCHAR(20),
  [TotalQty] NUMERIC(18,2), [TaxValue] NUMERIC(18,2), [DiscountValue] NUMERIC(18,2), [Gratuity] NUMERIC(18,2), [TotalValue] NUMERIC(18,2), [GrandTotal] NUMERIC(18,2), [Tendered] NUMERIC(18,2), [Returned] NUMERIC(18,2),
  [Cashier] INT, [InvStatus] BIT, [InvTranType] NVARCHAR(30));
CREATE TABLE [InvoiceDigitalPayment_Vantiv] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvCode] NVARCHAR(20), [InvAmt] NVARCHAR(20), [CardNo] NVARCHAR(50), [CardType] NVARCHAR(50), [CardExpDate] NVARCHAR(10), [CardHolderName] NVARCHAR(100), [RefNo] NVARCHAR(50), [TranType] NVARCHAR(50), [GCBalance] NUMERIC(18,2));
CREATE TABLE [PaymentSetting_Vantiv] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [MerchantID] NVARCHAR(100), [TerminalID] NVARCHAR(50));
CREATE TABLE [GiftCardInvoice] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvCode] NVARCHAR(20), [TranCode] NVARCHAR(20));
CREATE TABLE [ReturnToCard] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [RetInvCode] NVARCHAR(20));
CREATE TABLE [TicketManager] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [TicketNo] NVARCHAR(20));
CREATE TABLE [TicketOrder] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrderNo] INT);
CREATE TABLE [Item] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [Name] NVARCHAR(200), [Category] INT, [SalesTaxDefinition] INT, [TaxInclude] BIT);
CREATE TABLE [EmployeeDesignation] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Name] NVARCHAR(100));
CREATE TABLE [Employee] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [FirstName] NVARCHAR(100), [LastName] NVARCHAR(100), [PINNo] NVARCHAR(10), [Designation] INT, [Image] NVARCHAR(300));

CREATE VIEW [View_InvoiceCustomer] AS
  SELECT I.[ID], I.[OrgID], I.[InvType], I.[InvNo], I.[InvDate], I.[Customer], C.[FirstName] + ' ' + C.[LastName] AS [CustomerName],
         T.[TokenCode], T.[StartTime], T.[EndTime], I.[TotalValue], I.[GrandTotal], I.[Gratuity], I.[InvTranType], I.[PayMode], I.[InvStatus]
  FROM [InvoiceMaster] I LEFT JOIN [Customer] C ON C.[ID] = I.[Customer] LEFT JOIN [Token] T ON T.[Invno] = I.[InvNo];
CREATE VIEW [View_Employee_Details] AS
  SELECT E.[ID], E.[FirstName], E.[LastName], E.[PINNo], E.[Designation], D.[Name] AS [DesignationName], E.[Image]
  FROM [Employee] E LEFT JOIN [EmployeeDesignation] D ON D.[ID] = E.[Designation];

-- Stored procedures: the statement each @Action runs, with the caller's other parameters.
CREATE TABLE [StubProcedure] ([Name] NVARCHAR(100), [Action] NVARCHAR(100), [Body] NVARCHAR(4000));
INSERT INTO [StubProcedure] ([Name], [Action], [Body]) VALUES ('SP_Employee_CRUD', 'SELECT_View_Employee_Details', 'SELECT * FROM [View_Employee_Details] WHERE [ID] = @ID');
