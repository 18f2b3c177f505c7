-- Sample back-office rows, as a first sync from the live server would bring them down into a new
-- RMSWebCE.sdf (the sync stand-in moves nothing). Load with Stubs.SampleData.Load (see README).
-- Company 28 (the ID the program reads) with its address and contact.
INSERT INTO [Contact] ([ID], [MobileNo1]) VALUES (1, '555-0100');
INSERT INTO [Address] ([ID], [Address1], [Address2], [City], [State], [Country], [ZipCode], [ContactID]) VALUES (1, '1 Sample Street', 'Suite 2', 'Springfield', 'IL', 'USA', '62701', 1);
INSERT INTO [Company] ([ID], [CompanyName], [Image], [RegisteredAddress], [TINNo]) VALUES (28, 'Sample Store', '\AdminImages\noimg.png', 1, 'TIN-0000');
INSERT INTO [BusinessLocation] ([ID], [CompanyID], [BusinessLocationName], [DocumentPrefix], [RegisteredAddress]) VALUES (1, 28, 'Main Store', 'MS', 1);
INSERT INTO [Godown] ([ID], [BusinessLocationID], [Name], [IsDefaultGodown]) VALUES (1, 1, 'Main Godown', 'True');
INSERT INTO [Supplier] ([ID], [OrgID], [Name], [RegisteredAddress]) VALUES (1, 28, 'Sample Supplier', 1);

-- Staff: PIN / password 1234 / 1234 (manager) and 2345 / 2345 (cashier). Every day is a working
-- day, and shift 1 covers the whole day.
INSERT INTO [EmployeeDesignation] ([ID], [Name]) VALUES (1, 'Manager');
INSERT INTO [EmployeeDesignation] ([ID], [Name]) VALUES (2, 'Cashier');
INSERT INTO [Employee] ([ID], [FirstName], [LastName], [PINNo], [Password], [Designation], [Department]) VALUES (1, 'Mary', 'Manager', '1234', '1234', 1, 1);
INSERT INTO [Employee] ([ID], [FirstName], [LastName], [PINNo], [Password], [Designation], [Department]) VALUES (2, 'Carl', 'Cashier', '2345', '2345', 2, 2);
INSERT INTO [EmployeeShiftSetting] ([EmpID], [WeekOff], [SunAll], [MonAll], [TueAll], [WedAll], [ThuAll], [FriAll], [SatAll]) VALUES (1, '', '1', '1', '1', '1', '1', '1', '1');
INSERT INTO [EmployeeShiftSetting] ([EmpID], [WeekOff], [SunAll], [MonAll], [TueAll], [WedAll], [ThuAll], [FriAll], [SatAll]) VALUES (2, '', '1', '1', '1', '1', '1', '1', '1');

-- Roles: 1 sees every tab, 2 all but the manager tab.
INSERT INTO [RoleLinkMenu] ([RoleID], [WalkIN], [Bills], [Delivery], [ManagerTab]) VALUES (1, 'True', 'True', 'True', 'True');
INSERT INTO [RoleLinkMenu] ([RoleID], [WalkIN], [Bills], [Delivery], [ManagerTab]) VALUES (2, 'True', 'True', 'True', 'False');
INSERT INTO [UserLinkRole] ([UserID], [RoleID]) VALUES (1, 1);
INSERT INTO [UserLinkRole] ([UserID], [RoleID]) VALUES (2, 2);

-- Items with price, tax and stock.
INSERT INTO [Tax] ([ID], [Name], [Value]) VALUES (1, 'No Tax', '0.00');
INSERT INTO [Tax] ([ID], [Name], [Value]) VALUES (2, 'Sales Tax 8%', '8.00');
INSERT INTO [MeasuringUnit] ([ID], [Name]) VALUES (1, 'Each');
INSERT INTO [ItemCategories] ([ID], [OrgID], [Name]) VALUES (1, 28, 'Drinks');
INSERT INTO [ItemCategories] ([ID], [OrgID], [Name]) VALUES (2, 28, 'Food');
INSERT INTO [Item] ([ID], [OrgID], [Name], [Barcode], [SearchCode], [Category], [Supplier], [SalesTaxDefinition], [PurchaseTaxDefinition], [PurchaseMeasuringUnit], [TaxInclude]) VALUES (1, 28, 'Coffee', '1000000000011', 'COF', 1, 1, 2, 1, 1, 'False');
INSERT INTO [Item] ([ID], [OrgID], [Name], [Barcode], [SearchCode], [Category], [Supplier], [SalesTaxDefinition], [PurchaseTaxDefinition], [PurchaseMeasuringUnit], [TaxInclude]) VALUES (2, 28, 'Orange Juice', '1000000000028', 'OJ', 1, 1, 2, 1, 1, 'False');
INSERT INTO [Item] ([ID], [OrgID], [Name], [Barcode], [SearchCode], [Category], [Supplier], [SalesTaxDefinition], [PurchaseTaxDefinition], [PurchaseMeasuringUnit], [TaxInclude]) VALUES (3, 28, 'Sandwich', '1000000000035', 'SAN', 2, 1, 1, 1, 1, 'True');
INSERT INTO [ItemPrice] ([ItemId], [SalesPrice], [BasicOriginalPrice]) VALUES (1, '2.50', '1.00');
INSERT INTO [ItemPrice] ([ItemId], [SalesPrice], [BasicOriginalPrice]) VALUES (2, '3.25', '1.50');
INSERT INTO [ItemPrice] ([ItemId], [SalesPrice], [BasicOriginalPrice]) VALUES (3, '6.00', '3.00');
INSERT INTO [QuickStock] ([ItemID], [GodownNumber], [Quantity], [SecondaryQuantity]) VALUES (1, 1, '100.00', '0.00');
INSERT INTO [QuickStock] ([ItemID], [GodownNumber], [Quantity], [SecondaryQuantity]) VALUES (2, 1, '50.00', '0.00');
INSERT INTO [QuickStock] ([ItemID], [GodownNumber], [Quantity], [SecondaryQuantity]) VALUES (3, 1, '20.00', '0.00');
INSERT INTO [Customer] ([ID], [CustomerCode], [FirstName], [LastName]) VALUES (1, 'CUST00001', 'Walk', 'In');
