-- Local database RMSWebCE.sdf (SQL Server Compact). LocalDatabase.EnsureCreated builds a new file
-- from this script, one statement per ';'. Bit columns are BIT, dates and times are text
-- ('MM/dd/yyyy', 'HH:mm:ss'), amounts and quantities NUMERIC(18,2).
-- The back-office rows (company, employees, items, roles) come down from the live server by sync.

-- Staff, shifts, registers
CREATE TABLE [Employee] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [FirstName] NVARCHAR(100), [LastName] NVARCHAR(100), [PINNo] NVARCHAR(10), [Password] NVARCHAR(100), [Designation] INT, [Department] INT);
CREATE TABLE [EmployeeDesignation] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Name] NVARCHAR(100));
CREATE TABLE [EmployeeImageInfo] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [EmpID] INT, [FileData] IMAGE);
CREATE TABLE [EmployeeShiftSetting] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [EmpID] INT, [WeekOff] NVARCHAR(100),
  [SunAll] NVARCHAR(20), [SunIst] NVARCHAR(20), [SunIInd] NVARCHAR(20), [SunIIIrd] NVARCHAR(20), [SunIVth] NVARCHAR(20), [SunVth] NVARCHAR(20),
  [MonAll] NVARCHAR(20), [MonIst] NVARCHAR(20), [MonIInd] NVARCHAR(20), [MonIIIrd] NVARCHAR(20), [MonIVth] NVARCHAR(20), [MonVth] NVARCHAR(20),
  [TueAll] NVARCHAR(20), [TueIst] NVARCHAR(20), [TueIInd] NVARCHAR(20), [TueIIIrd] NVARCHAR(20), [TueIVth] NVARCHAR(20), [TueVth] NVARCHAR(20),
  [WedAll] NVARCHAR(20), [WedIst] NVARCHAR(20), [WedIInd] NVARCHAR(20), [WedIIIrd] NVARCHAR(20), [WedIVth] NVARCHAR(20), [WedVth] NVARCHAR(20),
  [ThuAll] NVARCHAR(20), [ThuIst] NVARCHAR(20), [ThuIInd] NVARCHAR(20), [ThuIIIrd] NVARCHAR(20), [ThuIVth] NVARCHAR(20), [ThuVth] NVARCHAR(20),
  [FriAll] NVARCHAR(20), [FriIst] NVARCHAR(20), [FriIInd] NVARCHAR(20), [FriIIIrd] NVARCHAR(20), [FriIVth] NVARCHAR(20), [FriVth] NVARCHAR(20),
  [SatAll] NVARCHAR(20), [SatIst] NVARCHAR(20), [SatIInd] NVARCHAR(20), [SatIIIrd] NVARCHAR(20), [SatIVth] NVARCHAR(20), [SatVth] NVARCHAR(20));
CREATE TABLE [EmployeeWorkShift] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [EmployeeRegister] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ShiftID] INT, [EmpID] INT, [Date] NVARCHAR(30), [ClockInTime] NVARCHAR(20), [ClockOutTime] NVARCHAR(20),
  [Billing] NUMERIC(18,2), [TotalBilling] NUMERIC(18,2), [VoidRtn] NUMERIC(18,2), [CashIn] NUMERIC(18,2), [CashOut] NUMERIC(18,2), [ClockOutStatus] BIT, [Status] BIT, [OT] BIT);
CREATE TABLE [EmpOpeningCashDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [EmpClosingCashDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [EmployeeLockTiming] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ShiftID] NVARCHAR(20), [EmpID] INT, [Date] NVARCHAR(30), [LockInTime] NVARCHAR(20), [LockOutTime] NVARCHAR(20), [LockOutStatus] BIT, [NotWorkingTime] NVARCHAR(30), [Status] BIT);
CREATE TABLE [ShiftRegister] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ShiftID] NVARCHAR(20), [Date] NVARCHAR(30), [OpeningTime] NVARCHAR(20), [OpenBy] INT, [Opening] NUMERIC(18,2), [OpenCashDetailID] INT,
  [Billing] NUMERIC(18,2), [TotalBilling] NUMERIC(18,2), [CashIn] NUMERIC(18,2), [CashOut] NUMERIC(18,2), [ClosingTime] NVARCHAR(20), [CloseBy] INT, [Closing] NUMERIC(18,2), [CloseCashDetailID] INT,
  [AmtInRegister] NUMERIC(18,2), [AmtToDeposite] NUMERIC(18,2), [CloseStatus] BIT, [Status] BIT, [ReserveAmtIn] NUMERIC(18,2), [ReserveAmtOut] NUMERIC(18,2));
CREATE TABLE [ShiftCashDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Type] NVARCHAR(20), [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2));
CREATE TABLE [StartOfDay] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [DateTime] NVARCHAR(60), [EmpID] INT, [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2), [EODStatus] BIT);
CREATE TABLE [EndOfDay] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [DateTime] NVARCHAR(60), [EmpID] INT, [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2), [Deposit] NUMERIC(18,2), [Register] NUMERIC(18,2), [SODID] INT);
CREATE TABLE [EmpCashInOut] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT, [CashType] NVARCHAR(10), [FromRegister] INT, [ToRegister] INT,
  [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2));
CREATE TABLE [EmployeeCashRegister] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Opening] NUMERIC(18,2), [Billing] NUMERIC(18,2), [ExtraAmt] NUMERIC(18,2));
CREATE TABLE [UserLinkRole] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [UserID] INT, [RoleID] INT);
CREATE TABLE [RoleLinkMenu] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [RoleID] INT, [WalkIN] BIT, [Bills] BIT, [Delivery] BIT, [ManagerTab] BIT);
CREATE TABLE [AdminAccessReason] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [EmpID] INT, [AccessReason] NVARCHAR(500), [AccessOn] NVARCHAR(30));
CREATE TABLE [EmployeePurchase] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvID] INT, [EmpID] INT);
CREATE TABLE [EmployeeCard] ([ID] INT IDENTITY(1,1) PRIMARY KEY);

-- Cash, reserve, safe
CREATE TABLE [ReserveAmt] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CurrAmt] NUMERIC(18,2), [Curr100] INT, [Curr50] INT, [Curr20] INT, [Curr10] INT, [Curr5] INT, [Curr1] INT,
  [CurrQuarter] INT, [CurrDime] INT, [CurrNickel] INT, [CurrPenny] INT, [LastInOutBy] INT, [LastInOutCount] INT, [LastUpdatedBy] INT, [LastUpdateCount] INT);
CREATE TABLE [SafeAmt] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CurrAmt] NUMERIC(18,2), [Curr100] INT, [Curr50] INT, [Curr20] INT, [Curr10] INT, [Curr5] INT, [Curr1] INT,
  [CurrQuarter] INT, [CurrDime] INT, [CurrNickel] INT, [CurrPenny] INT, [LastInOutBy] INT, [LastInOutCount] INT, [LastUpdatedBy] INT);
CREATE TABLE [ReserveAmtInOut] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT,
  [CountIn100] NUMERIC(18,2), [CountIn50] NUMERIC(18,2), [CountIn20] NUMERIC(18,2), [CountIn10] NUMERIC(18,2), [CountIn5] NUMERIC(18,2), [CountIn1] NUMERIC(18,2), [CountInQuarter] NUMERIC(18,2), [CountInDime] NUMERIC(18,2), [CountInNickel] NUMERIC(18,2), [CountInPenny] NUMERIC(18,2),
  [CountOut100] NUMERIC(18,2), [CountOut50] NUMERIC(18,2), [CountOut20] NUMERIC(18,2), [CountOut10] NUMERIC(18,2), [CountOut5] NUMERIC(18,2), [CountOut1] NUMERIC(18,2), [CountOutQuarter] NUMERIC(18,2), [CountOutDime] NUMERIC(18,2), [CountOutNickel] NUMERIC(18,2), [CountOutPenny] NUMERIC(18,2),
  [TotalIn] NUMERIC(18,2), [TotalOut] NUMERIC(18,2), [FinalAmt] NUMERIC(18,2), [InOutReason] NVARCHAR(500), [Status] BIT);
CREATE TABLE [SafeAmtInOut] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT,
  [CountIn100] NUMERIC(18,2), [CountIn50] NUMERIC(18,2), [CountIn20] NUMERIC(18,2), [CountIn10] NUMERIC(18,2), [CountIn5] NUMERIC(18,2), [CountIn1] NUMERIC(18,2), [CountInQuarter] NUMERIC(18,2), [CountInDime] NUMERIC(18,2), [CountInNickel] NUMERIC(18,2), [CountInPenny] NUMERIC(18,2),
  [CountOut100] NUMERIC(18,2), [CountOut50] NUMERIC(18,2), [CountOut20] NUMERIC(18,2), [CountOut10] NUMERIC(18,2), [CountOut5] NUMERIC(18,2), [CountOut1] NUMERIC(18,2), [CountOutQuarter] NUMERIC(18,2), [CountOutDime] NUMERIC(18,2), [CountOutNickel] NUMERIC(18,2), [CountOutPenny] NUMERIC(18,2),
  [TotalIn] NUMERIC(18,2), [TotalOut] NUMERIC(18,2), [FinalAmt] NUMERIC(18,2), [InOutReason] NVARCHAR(500), [Status] BIT);
CREATE TABLE [DirectInOut] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT,
  [CountIn100] NUMERIC(18,2), [CountIn50] NUMERIC(18,2), [CountIn20] NUMERIC(18,2), [CountIn10] NUMERIC(18,2), [CountIn5] NUMERIC(18,2), [CountIn1] NUMERIC(18,2), [CountInQuarter] NUMERIC(18,2), [CountInDime] NUMERIC(18,2), [CountInNickel] NUMERIC(18,2), [CountInPenny] NUMERIC(18,2),
  [CountOut100] NUMERIC(18,2), [CountOut50] NUMERIC(18,2), [CountOut20] NUMERIC(18,2), [CountOut10] NUMERIC(18,2), [CountOut5] NUMERIC(18,2), [CountOut1] NUMERIC(18,2), [CountOutQuarter] NUMERIC(18,2), [CountOutDime] NUMERIC(18,2), [CountOutNickel] NUMERIC(18,2), [CountOutPenny] NUMERIC(18,2),
  [TotalIn] NUMERIC(18,2), [TotalOut] NUMERIC(18,2), [FinalAmt] NUMERIC(18,2), [InOutReason] NVARCHAR(500), [Status] BIT);
CREATE TABLE [ReserveAmtUpdate] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT,
  [CountIn100] NUMERIC(18,2), [CountIn50] NUMERIC(18,2), [CountIn20] NUMERIC(18,2), [CountIn10] NUMERIC(18,2), [CountIn5] NUMERIC(18,2), [CountIn1] NUMERIC(18,2), [CountInQuarter] NUMERIC(18,2), [CountInDime] NUMERIC(18,2), [CountInNickel] NUMERIC(18,2), [CountInPenny] NUMERIC(18,2),
  [CountOut100] NUMERIC(18,2), [CountOut50] NUMERIC(18,2), [CountOut20] NUMERIC(18,2), [CountOut10] NUMERIC(18,2), [CountOut5] NUMERIC(18,2), [CountOut1] NUMERIC(18,2), [CountOutQuarter] NUMERIC(18,2), [CountOutDime] NUMERIC(18,2), [CountOutNickel] NUMERIC(18,2), [CountOutPenny] NUMERIC(18,2),
  [TotalIn] NUMERIC(18,2), [TotalOut] NUMERIC(18,2), [FinalAmt] NUMERIC(18,2), [UpdationReason] NVARCHAR(500), [Status] BIT);
CREATE TABLE [SafeAmtUpdate] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT, [TotalIn] NUMERIC(18,2), [FinalAmt] NUMERIC(18,2), [UpdationReason] NVARCHAR(500), [Status] BIT);
CREATE TABLE [ReserveCount] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT, [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2));
CREATE TABLE [SafeCount] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Date] NVARCHAR(30), [Time] NVARCHAR(20), [EmpID] INT, [Hundred] NUMERIC(18,2), [Fifty] NUMERIC(18,2), [Twenty] NUMERIC(18,2), [Ten] NUMERIC(18,2), [Five] NUMERIC(18,2), [One] NUMERIC(18,2),
  [Half] NUMERIC(18,2), [Quater] NUMERIC(18,2), [Dime] NUMERIC(18,2), [Nickel] NUMERIC(18,2), [Penny] NUMERIC(18,2), [Total] NUMERIC(18,2));

-- Sales
CREATE TABLE [InvoiceMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [BLID] INT, [InvType] NVARCHAR(20), [InvNo] NVARCHAR(20), [InvDate] NVARCHAR(30), [InvTime] NVARCHAR(20), [Customer] INT, [PayMode] INT, [PayStatus] NVARCHAR(20),
  [TotalQty] NUMERIC(18,2), [TaxValue] NUMERIC(18,2), [DiscountValue] NUMERIC(18,2), [Gratuity] NUMERIC(18,2), [TotalValue] NUMERIC(18,2), [GrandTotal] NUMERIC(18,2), [Tendered] NUMERIC(18,2), [Returned] NUMERIC(18,2),
  [Cashier] INT, [InvStatus] BIT, [InvTranType] NVARCHAR(30));
CREATE TABLE [InvoiceDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvID] INT, [ItemID] INT, [ItemName] NVARCHAR(200), [Qty] NUMERIC(18,2), [UnitValue] NUMERIC(18,2), [TotalValue] NUMERIC(18,2), [DisPer] NUMERIC(18,2), [DisValue] NUMERIC(18,2),
  [TaxPer] NUMERIC(18,2), [TaxValue] NUMERIC(18,2), [FinalValue] NUMERIC(18,2));
CREATE TABLE [InvPayment] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvID] INT, [PayType] NVARCHAR(50));
CREATE TABLE [InvoiceDigitalPayment] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvID] NVARCHAR(20), [InvAmt] NUMERIC(18,2), [CardType] NVARCHAR(50), [AcctNo] NVARCHAR(50), [ExpDate] NVARCHAR(10), [CardHolderName] NVARCHAR(100), [AuthCode] NVARCHAR(50), [RefNo] NVARCHAR(50));
CREATE TABLE [InvoiceDigitalPayment_Vantiv] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvCode] NVARCHAR(20), [InvAmt] NVARCHAR(20), [CardNo] NVARCHAR(50), [CardType] NVARCHAR(50), [CardExpDate] NVARCHAR(10), [CardHolderName] NVARCHAR(100), [RefNo] NVARCHAR(50), [TranType] NVARCHAR(50), [GCBalance] NUMERIC(18,2));
CREATE TABLE [Token] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [TokenCode] NVARCHAR(20), [Invno] NVARCHAR(20));
CREATE TABLE [Customer] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CustomerCode] NVARCHAR(20), [FirstName] NVARCHAR(100), [LastName] NVARCHAR(100));
CREATE TABLE [LoyaltySetup] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [PointOnSale] BIT, [PointOnItem] BIT, [LoyaltyPoints] NUMERIC(18,2), [PurchaseAmt] NUMERIC(18,2));
CREATE TABLE [ItemBonusPoints] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ItemID] INT, [BonusPoint] NUMERIC(18,2));
CREATE TABLE [CustomerLoyaltyLink] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CustID] INT, [LoyaltyPlanID] INT, [BonusPoints] NUMERIC(18,2), [StoreCredit] NUMERIC(18,2), [LinkOn] NVARCHAR(30), [LinkBy] INT);
CREATE TABLE [InvoiceLoyaltyPointsHistory] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [InvID] INT, [CustID] INT, [LoyaltyIncentive] NUMERIC(18,2), [PointsEarn] NUMERIC(18,2), [PointsRedeem] NUMERIC(18,2));
CREATE TABLE [LoyaltyPlan] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [LoyaltyPlanDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [LoyaltyIncentive] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [LoyaltyIncentiveDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY);

-- Items, stock, purchasing
CREATE TABLE [Item] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [Name] NVARCHAR(200), [Barcode] NVARCHAR(50), [SearchCode] NVARCHAR(50), [Category] INT, [Supplier] INT,
  [SalesTaxDefinition] INT, [PurchaseTaxDefinition] INT, [PurchaseMeasuringUnit] INT, [TaxInclude] BIT);
CREATE TABLE [ItemPrice] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ItemId] INT, [SalesPrice] NUMERIC(18,2), [BasicOriginalPrice] NUMERIC(18,2));
CREATE TABLE [Tax] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Name] NVARCHAR(100), [Value] NUMERIC(18,2));
CREATE TABLE [MeasuringUnit] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Name] NVARCHAR(50));
CREATE TABLE [ItemCategories] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [Name] NVARCHAR(100));
CREATE TABLE [ItemBox] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [SubCategory] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [ItemPriceHistory] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [Brand] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [QuickStock] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ItemID] INT, [GodownNumber] INT, [Quantity] NUMERIC(18,2), [SecondaryQuantity] NUMERIC(18,2));
CREATE TABLE [StockLedger] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ProductID] INT, [Date] NVARCHAR(30), [TransactionStockIn] NUMERIC(18,2), [TransactionStockOut] NUMERIC(18,2), [Narration] NVARCHAR(200),
  [DocumentType] NVARCHAR(50), [DocumentNo] NVARCHAR(50), [Godown] INT, [Status] BIT);
CREATE TABLE [Godown] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [BusinessLocationID] INT, [Name] NVARCHAR(100), [IsDefaultGodown] BIT);
CREATE TABLE [Company] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CompanyName] NVARCHAR(200), [Image] NVARCHAR(200), [RegisteredAddress] INT, [TINNo] NVARCHAR(50));
CREATE TABLE [Address] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [Address1] NVARCHAR(200), [Address2] NVARCHAR(200), [City] NVARCHAR(100), [State] NVARCHAR(100), [Country] NVARCHAR(100), [ZipCode] NVARCHAR(20), [ContactID] INT);
CREATE TABLE [Contact] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [MobileNo1] NVARCHAR(30));
CREATE TABLE [BusinessLocation] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CompanyID] INT, [BusinessLocationName] NVARCHAR(200), [DocumentPrefix] NVARCHAR(20), [RegisteredAddress] INT);
CREATE TABLE [Supplier] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [Name] NVARCHAR(200), [RegisteredAddress] INT);
CREATE TABLE [PurReturnMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [BusinessLocation] INT, [PRNumber] NVARCHAR(30), [DocDate] NVARCHAR(30), [RIENumber] NVARCHAR(30), [Godown] INT, [Supplier] INT,
  [AllowRIE] BIT, [Notes] NVARCHAR(500), [TotalTax] NUMERIC(18,2), [SubTotal] NUMERIC(18,2), [TotalAmount] NUMERIC(18,2), [NoOfPackages] NVARCHAR(20), [AdjAmount] NUMERIC(18,2), [RecordStatus] NVARCHAR(20), [Status] NVARCHAR(20));
CREATE TABLE [PurReturnProducts] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [MID] INT, [PID] INT, [Quantity] NUMERIC(18,2));
CREATE TABLE [ReceiveMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [BusinessLocation] INT, [Godown] INT, [Supplier] INT, [RecItemCode] NVARCHAR(30), [RecItemDate] NVARCHAR(30), [RecOnDate] NVARCHAR(30),
  [RecViaPO] NVARCHAR(10), [PONumber] NVARCHAR(30), [PaymentTerm] NVARCHAR(50), [ReceivingEmp] INT, [SupplierInvoiceNo] NVARCHAR(50), [SupplierInvoiceDate] NVARCHAR(30), [NumberOfPackages] NVARCHAR(20));
CREATE TABLE [ReceiveProducts] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [MID] INT, [PID] INT, [CSQty] NUMERIC(18,2), [BTLSQty] NUMERIC(18,2));
CREATE TABLE [PhyStockMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [PhyStockDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [PhyStockReasons] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [WOMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [WOProducts] ([ID] INT IDENTITY(1,1) PRIMARY KEY);
CREATE TABLE [POMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [BusinessLocation] INT, [PONumber] NVARCHAR(30), [PODate] NVARCHAR(30), [Supplier] INT, [Godown] INT, [Notes] NVARCHAR(500),
  [TotalQty] NUMERIC(18,2), [TotalAmount] NUMERIC(18,2), [CreatedBy] INT);
CREATE TABLE [POProducts] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [MID] INT, [PID] INT, [Quantity] NUMERIC(18,2), [UnitPrice] NUMERIC(18,2), [SubTotal] NUMERIC(18,2));

-- Tasks, counting, settings, setup
CREATE TABLE [TaskMaster] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [CreateOn] NVARCHAR(30), [CreateBy] INT, [TaskType] NVARCHAR(30), [TaskName] NVARCHAR(100), [TaskDetails] NVARCHAR(500),
  [StartDate] NVARCHAR(30), [EndDate] NVARCHAR(30), [Status] BIT, [ShiftID] NVARCHAR(20), [EmpID] INT);
CREATE TABLE [TaskDetails] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [TaskID] INT, [Date] NVARCHAR(30), [EmpID] INT, [Status] BIT, [FileDataRequire] BIT, [FileData] NTEXT);
CREATE TABLE [PhyCountItems] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [ItemID] INT, [Date] NVARCHAR(30), [EmpID] INT, [UpdateStatus] BIT);
CREATE TABLE [PaymentType] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [OrgID] INT, [PaymentType] NVARCHAR(50), [IsDefault] BIT);
CREATE TABLE [PrinterSetting] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [CashDrawerName] NVARCHAR(200), [IsDefault] BIT);
CREATE TABLE [PaymentSetting_DataCapWorldPay] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [PinPadIPAddress] NVARCHAR(50), [PinPadIPPort] INT, [MACAddress] NVARCHAR(50), [IPHostName] NVARCHAR(100), [IPPort] NVARCHAR(10),
  [ComPort] NVARCHAR(10), [TranDeviceID] NVARCHAR(50), [SecureDevice] NVARCHAR(100), [UserID] NVARCHAR(100), [AuthCode] NVARCHAR(100), [MerchantID] NVARCHAR(100), [OperatorID] NVARCHAR(50), [TerminalID] NVARCHAR(50),
  [UserTrace] NVARCHAR(100), [Memo] NVARCHAR(100), [PromptGratuity] BIT, [PromptCashBack] BIT, [PromptForManualEntry] BIT, [AllowPartialAuth] BIT, [Override] BIT, [UseToken] BIT, [DemandCredit] BIT,
  [DemandDebit] BIT, [SuppressAmt] BIT, [CollectName] BIT, [PrintBlankTipLine] BIT, [MaxCashBack] NUMERIC(18,2));
CREATE TABLE [PaymentSetting_WorldPayActiveX] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [PinPadIPAddress] NVARCHAR(50), [PinPadIPPort] INT, [IPHostName] NVARCHAR(100), [IPPort] NVARCHAR(10),
  [ComPort] NVARCHAR(10), [SecureDevice] NVARCHAR(100), [UserID] NVARCHAR(100), [AuthCode] NVARCHAR(100), [MerchantID] NVARCHAR(100), [OperatorID] NVARCHAR(50), [TerminalID] NVARCHAR(50),
  [UserTrace] NVARCHAR(100), [Memo] NVARCHAR(100), [PromptGratuity] BIT, [PromptCashBack] BIT, [PromptForManualEntry] BIT, [AllowPartialAuth] BIT, [Override] BIT, [UseToken] BIT, [DemandCredit] BIT,
  [DemandDebit] BIT, [SuppressAmt] BIT, [CollectName] BIT, [PrintBlankTipLine] BIT, [MaxCashBack] NUMERIC(18,2));
CREATE TABLE [PaymentSetting_BelviLix] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [xKey] NVARCHAR(200), [xSoftName] NVARCHAR(100), [xSoftVersion] NVARCHAR(50), [xVersion] NVARCHAR(50), [DeviceName] NVARCHAR(100),
  [DeviceType] NVARCHAR(10), [IPAddress] NVARCHAR(50), [IPPort] NVARCHAR(10), [ComPort] NVARCHAR(10), [ComBaud] NVARCHAR(10), [ComParity] NVARCHAR(10), [ComDatabits] NVARCHAR(10), [MerchantDBA] NVARCHAR(200),
  [TimeOut] INT, [EnableDevicePrompt] BIT, [EnableDeviceSignature] BIT, [EnableDevicePin] BIT, [EnableDeviceKeyedEntry] BIT, [EnableDeviceInsertSwipeTap] BIT, [EnableSilentMode] BIT,
  [EnableTipPrompt] BIT, [EnableCashback] BIT, [EnbleAmountConfirmationPrompt] BIT);
CREATE TABLE [SubscriberInfo] ([ID] INT IDENTITY(1,1) PRIMARY KEY, [SubCode] NVARCHAR(20), [DBName] NVARCHAR(100), [ConnectionString] NVARCHAR(500));

-- Rows every new install needs: one reserve and one safe balance (their updates have no WHERE),
-- the pay modes the program knows (none is default until one is chosen), and the DataCap WorldPay
-- settings row ID 1 that FormPaymentSetting updates: an empty table's values, the pin pad on 127.0.0.1.
INSERT INTO [ReserveAmt] ([CurrAmt], [Curr100], [Curr50], [Curr20], [Curr10], [Curr5], [Curr1], [CurrQuarter], [CurrDime], [CurrNickel], [CurrPenny], [LastInOutBy], [LastInOutCount], [LastUpdatedBy], [LastUpdateCount]) VALUES ('0.00', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO [SafeAmt] ([CurrAmt], [Curr100], [Curr50], [Curr20], [Curr10], [Curr5], [Curr1], [CurrQuarter], [CurrDime], [CurrNickel], [CurrPenny], [LastInOutBy], [LastInOutCount], [LastUpdatedBy]) VALUES ('0.00', 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0);
INSERT INTO [PaymentType] ([OrgID], [PaymentType], [IsDefault]) VALUES (28, 'DataCap WorldPay', 'False');
INSERT INTO [PaymentType] ([OrgID], [PaymentType], [IsDefault]) VALUES (28, 'BelviLix', 'False');
INSERT INTO [PaymentType] ([OrgID], [PaymentType], [IsDefault]) VALUES (28, 'WorldPay ActiveX', 'False');
INSERT INTO [PaymentType] ([OrgID], [PaymentType], [IsDefault]) VALUES (28, 'Vantiv', 'False');
INSERT INTO [PaymentSetting_DataCapWorldPay] ([PinPadIPAddress], [PinPadIPPort], [MACAddress], [IPHostName], [IPPort], [ComPort], [TranDeviceID], [SecureDevice], [UserID], [AuthCode], [MerchantID], [OperatorID], [TerminalID], [UserTrace], [Memo], [PromptGratuity], [PromptCashBack], [PromptForManualEntry], [AllowPartialAuth], [Override], [UseToken], [DemandCredit], [DemandDebit], [SuppressAmt], [CollectName], [PrintBlankTipLine], [MaxCashBack]) VALUES ('127.0.0.1', 12000, '', '127.0.0.1', '9000', 'COM1', 'YOUR_TRAN_DEVICE_ID', 'CloudEMV1', 'DemoTestUser', 'YOUR_AUTH_CODE', 'YOUR_MERCHANT_ID', 'test', '001', 'DEV', 'ObdeRo', 'False', 'False', 'False', 'False', 'False', 'False', 'False', 'False', 'False', 'False', 'False', '0.00');
