-- Shop database: seed data for a small trial shop, within the trial limits
-- (products added since 2009-05-01: at most 10; news: 5; info pages: 9; orders since 2009-02-01: 9).
-- No licence key: VAcurrent is empty. The admin customer's password is admin123 (SHA1, upper-case hex).

-- Settings read by Session_Start, emSettings and the admin pages. supportEmail also answers the
-- emSettings name SupportEmail, as names compare without case.
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'CatalogID', N'1');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'CatalogName', N'Demo Shop catalogue');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'CatalogOwnerID', N'1');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'CatalogDefaultUnit', N'pcs.');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'DefaultCurrency', N'RUB');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'PdaURL', N'http://127.0.0.1:8080/pda');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'WapURL', N'http://127.0.0.1:8080/wap');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'DefaultCustomerGroupID', N'1');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'ProductsPerPage', N'10');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'supportSMTPServer', N'127.0.0.1');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'supportLogin', N'');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'supportPassword', N'');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'supportEmail', N'shop@localhost');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'DefaultCurrencyISO3', N'RUB');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'ULLanguage', N'en');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'ShopName', N'Demo Shop');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'ShopURL', N'http://127.0.0.1:8080/Design1');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'Email_4_RegReport', N'shop@localhost');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'Email_4_orders', N'shop@localhost');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'Email_4_ProductDiscuss', N'shop@localhost');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'Email_4_ProductQuestion', N'shop@localhost');
INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (N'VAcurrent', N'');
GO

-- Payment modules: the IDs are the ones the admin pages, Bill.aspx (1) and Bill2.aspx (16) use;
-- '-' (2) builds no payment form.
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (1, N'Bill', 1, 2);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (2, N'-', 1, 1);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (6, N'PayPal', 1, 4);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (8, N'2checkout', 0, 5);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (9, N'Assist', 0, 6);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (10, N'Authorize.Net', 0, 7);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (11, N'VeriSign', 0, 8);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (12, N'E-Gold', 0, 9);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (14, N'WorldPay', 0, 10);
INSERT INTO [Settings].[PaymentModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (16, N'Account', 1, 3);
GO

-- Module settings under the names the pages read (Bill and Account: the resource texts).
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'Company name', N'Demo Shop Ltd.');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'Account number', N'40702810900000000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'INN', N'7700000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'KPP', N'770001001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'Bank name', N'Demo Bank');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'Correspondent account', N'30101810400000000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'BIK', N'044500001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (1, N'Payment currency', N'RUB');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Company name', N'Demo Shop Ltd.');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Account number', N'40702810900000000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'INN', N'7700000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'KPP', N'770001001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Bank name', N'Demo Bank');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Correspondent account', N'30101810400000000001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'BIK', N'044500001');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Payment currency', N'RUB');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Postal address', N'1 Demo Street, Moscow');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Phone number', N'+7 495 000-00-00');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'VAT rate', N'18');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (16, N'Prices include VAT', N'True');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (6, N'PayPal e-mail', N'shop@localhost');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (8, N'2checkout ID', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (8, N'Доллары США', N'USD');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (9, N'Shop_IDP', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (9, N'Режим предварительной авторизации', N'False');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (10, N'Authorize.Net ID', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (10, N'Transaction Key', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (10, N'Тестовый режим', N'True');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (11, N'VeriSign Login', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (11, N'VeriSign partner', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (11, N'Режим работы', N'S');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (11, N'Валюта "Доллары США" в Вашем магазине', N'USD');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (12, N'Валюта "Доллары США" в Вашем магазине', N'USD');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (12, N'E-Gold account ID', N'');
INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (14, N'WorldPay ID', N'');
GO

-- Shipping modules: 1 no charge, 2 fixed price, 3 price per kg, 4 the products' own shipping prices.
INSERT INTO [Settings].[ShippingModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (1, N'No charge', 1, 1);
INSERT INTO [Settings].[ShippingModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (2, N'Fixed price', 1, 2);
INSERT INTO [Settings].[ShippingModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (3, N'Price per kg', 1, 3);
INSERT INTO [Settings].[ShippingModule] ([ModuleID], [Name], [Enabled], [OrderIndex]) VALUES (4, N'Products shipping price', 1, 4);
INSERT INTO [Settings].[ShippingModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (2, N'Стоимость доставки', N'300');
INSERT INTO [Settings].[ShippingModuleSettings] ([ModuleID], [SettingName], [SettingValue]) VALUES (3, N'Стоимость доставки 1 кг.', N'50');
INSERT INTO [Settings].[DiscountModule] ([ModuleID], [Name], [Enabled]) VALUES (1, N'Order price discount', 1);
GO

INSERT INTO [Settings].[SMSModule] ([Name], [Adress], [OnSendOrder]) VALUES (N'Shop manager', N'shop@localhost', 1);
GO

-- Mail format types: the IDs are the @FormatType numbers SendMail uses.
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (1, N'Registration', 1, N'#FIRSTNAME# #LASTNAME# #LOGIN# #PASSWORD# #REGDATE# #SUBSRCIBE# #SHOPURL#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (2, N'Password recovery', 2, N'#LOGIN# #RECOVERYCODE# #LINK#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (3, N'New order', 3, N'#ORDER_ID# #CUSTOMERCONTACTS# #SHIPPINGMETHOD# #PAYMENTTYPE# #ORDERTABLE# #TOTALPRICE# #CURRENTCURRENCYCODE# #COMMENTS# #EMAIL#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (4, N'Order status changed', 4, N'#ORDERID# #ORDERSTATUS#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (5, N'Message to customers', 5, N'#NAME#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (6, N'Subscription activation', 6, N'#LINK#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (7, N'Subscription cancellation', 7, N'#LINK#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (8, N'Feedback', 8, N'#SHOPURL#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (9, N'Product discussion', 9, N'#AUTHOR# #DATE# #TEXT# #DELETELINK#');
INSERT INTO [Settings].[MailFormatType] ([ID], [TypeName], [SortOrder], [Comment]) VALUES (10, N'Question about a product', 10, N'#AUTHOR# #DATE# #TEXT# #USERMAIL#');
GO

INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Registration', 1, N'<p>Dear #FIRSTNAME# #LASTNAME#,</p><p>you are registered at #SHOPURL# on #REGDATE#.</p><p>Login: #LOGIN#<br />Password: #PASSWORD#<br />News by e-mail: #SUBSRCIBE#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Password recovery', 2, N'<p>Login: #LOGIN#</p><p>Recovery code: #RECOVERYCODE#</p><p>#LINK#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'New order', 3, N'<p>Order #ORDER_ID# received.</p><p>#CUSTOMERCONTACTS#</p><p>Shipping: #SHIPPINGMETHOD#<br />Payment: #PAYMENTTYPE#</p>#ORDERTABLE#<p>Total: #TOTALPRICE# #CURRENTCURRENCYCODE#</p><p>Comments: #COMMENTS#</p><p>E-mail: #EMAIL#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Order status changed', 4, N'<p>The status of your order #ORDERID# is now: #ORDERSTATUS#.</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Message to customers', 5, N'<p>Dear #NAME#,</p><p>news from Demo Shop.</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Subscription activation', 6, N'<p>To activate your subscription follow the link: #LINK#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Subscription cancellation', 7, N'<p>To cancel your subscription follow the link: #LINK#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Feedback', 8, N'<p>Message from the feedback form of #SHOPURL#:</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Product discussion', 9, N'<p>#AUTHOR# wrote on #DATE#:</p><p>#TEXT#</p><p>Delete: #DELETELINK#</p>', 1, 1);
INSERT INTO [Settings].[MailFormat] ([FormatName], [FormatType], [FormatText], [SortOrder], [Enabled]) VALUES (N'Question about a product', 10, N'<p>#AUTHOR# (#USERMAIL#) asked on #DATE#:</p><p>#TEXT#</p>', 1, 1);
GO

-- News and info pages (category 14 is the site menu that MasterPage lists).
INSERT INTO [Settings].[NewsCategory] ([Name]) VALUES (N'Shop news');
INSERT INTO [Settings].[NewsCategory] ([Name]) VALUES (N'Promotions');
INSERT INTO [Settings].[News] ([NewsCategoryID], [AddDate], [Title], [Picture], [TextAnnotation], [TextToPublication], [TextToEmail], [ShowOnMainPage])
VALUES (1, GETDATE(), N'Demo Shop is open', NULL, N'Our online shop is open.', N'<p>Our online shop is open: computers, phones and accessories with delivery.</p>', N'Our online shop is open.', 1);
INSERT INTO [Settings].[News] ([NewsCategoryID], [AddDate], [Title], [Picture], [TextAnnotation], [TextToPublication], [TextToEmail], [ShowOnMainPage])
VALUES (2, GETDATE(), N'Discounts on large orders', NULL, N'3% off orders from 50,000, 5% from 100,000.', N'<p>Orders from 50,000 get 3% off, orders from 100,000 get 5% off.</p>', N'3% off orders from 50,000, 5% from 100,000.', 1);
INSERT INTO [Settings].[News] ([NewsCategoryID], [AddDate], [Title], [Picture], [TextAnnotation], [TextToPublication], [TextToEmail], [ShowOnMainPage])
VALUES (1, GETDATE(), N'New smartphones', NULL, N'Two new smartphones in the catalogue.', N'<p>Two new smartphones are in the catalogue.</p>', N'Two new smartphones in the catalogue.', 0);
INSERT INTO [Settings].[AuxCategory] ([ID], [Name], [SortOrder], [Description]) VALUES (14, N'Site menu', 1, NULL);
INSERT INTO [Settings].[AuxPage] ([PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [InternalName], [AuxMetaKeyWords], [AuxMetaKeyDescription], [IndexAtSiteMap], [SortOrder], [ModifyDate])
VALUES (10, 14, N'About us', N'About us', N'<p>Demo Shop sells computers, phones and accessories.</p>', N'about', N'shop, about', N'About Demo Shop', 1, 1, GETDATE());
INSERT INTO [Settings].[AuxPage] ([PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [InternalName], [AuxMetaKeyWords], [AuxMetaKeyDescription], [IndexAtSiteMap], [SortOrder], [ModifyDate])
VALUES (20, 14, N'Delivery', N'Delivery', N'<p>Pick up your order at the shop, or have it brought by courier or sent by post.</p>', N'delivery', N'delivery', N'Delivery terms', 1, 2, GETDATE());
INSERT INTO [Settings].[AuxPage] ([PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [InternalName], [AuxMetaKeyWords], [AuxMetaKeyDescription], [IndexAtSiteMap], [SortOrder], [ModifyDate])
VALUES (30, 14, N'Payment', N'Payment', N'<p>Pay in cash on delivery, by bank payment slip or by invoice.</p>', N'payment', N'payment', N'Payment terms', 1, 3, GETDATE());
GO

-- Customers: the default group (price list 6, the one the product editor writes) and the admin.
INSERT INTO [Customers].[CustomerGroup] ([GroupName], [GroupDiscount], [OfferListID]) VALUES (N'Retail', 0, 6);
INSERT INTO [Customers].[Customer] ([ID2], [CustomerGroupID], [Login], [Password], [FirstName], [LastName], [BaseContact], [WWW], [RegistrationDateTime], [Subscribed4News], [Email], [IsAdmin])
VALUES (1, 1, N'admin', N'F865B53623B121FD34EE5426C792E5C33AF8C227', N'Shop', N'Administrator', 1, NULL, GETDATE(), 0, N'shop@localhost', 1);
INSERT INTO [Customers].[CustomerContact] ([CustomerID], [Name], [Country], [Zone], [City], [Address], [Zip], [Telephone], [Fax], [Email], [ICQ])
VALUES (1, N'Shop Administrator', N'Russia', NULL, N'Moscow', N'1 Demo Street', N'101000', N'+7 495 000-00-00', NULL, N'shop@localhost', NULL);
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'Russia', N'RU', N'RUS');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'Ukraine', N'UA', N'UKR');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'Belarus', N'BY', N'BLR');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'Kazakhstan', N'KZ', N'KAZ');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'Germany', N'DE', N'DEU');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'France', N'FR', N'FRA');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'United Kingdom', N'GB', N'GBR');
INSERT INTO [Customers].[Country] ([CountryName], [CountryISO2], [CountryISO3]) VALUES (N'United States', N'US', N'USA');
GO

-- Currencies: CurrencyValue is the price of one unit in the default currency (RUB).
INSERT INTO [Catalog].[Currency] ([Name], [Code], [CurrencyISO3], [CurrencyValue]) VALUES (N'Russian rouble', N'rub.', N'RUB', 1);
INSERT INTO [Catalog].[Currency] ([Name], [Code], [CurrencyISO3], [CurrencyValue]) VALUES (N'US dollar', N'$', N'USD', 30);
INSERT INTO [Catalog].[Currency] ([Name], [Code], [CurrencyISO3], [CurrencyValue]) VALUES (N'Euro', N'EUR', N'EUR', 40);
GO

-- Categories (ID2 1 to 6 in this order); Products_Count counts the products below each one.
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000001', 1, N'Computers', N'0', N'Laptops and desktop computers.', N'computers.jpg', 1, 1, 3);
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000002', 1, N'Phones', N'0', N'Mobile phones.', NULL, 2, 1, 2);
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000003', 1, N'Accessories', N'0', NULL, NULL, 3, 1, 1);
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000004', 1, N'Laptops', N'ID10000001', NULL, NULL, 1, 1, 2);
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000005', 1, N'Desktops', N'ID10000001', NULL, NULL, 2, 1, 1);
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled], [Products_Count])
VALUES (N'ID10000006', 1, N'Smartphones', N'ID10000002', NULL, NULL, 1, 1, 2);
GO

-- Products (ID2 1 to 6 in this order), added now: 6 of the trial's 10.
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000001', N'Laptop 14"', N'ID10000004', N'1_small.jpg', N'pcs.', 0, 0, 500, 2.1, N'33 x 23 x 2 cm', N'Light 14-inch laptop.', N'<p>14-inch screen, 8 GB memory, 256 GB SSD.</p>', 1, 1, 1, 1, GETDATE());
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000002', N'Laptop 15.6"', N'ID10000004', N'3_small.jpg', N'pcs.', 0, 5, 500, 2.5, N'36 x 25 x 2 cm', N'15.6-inch laptop for work and home.', N'<p>15.6-inch screen, 16 GB memory, 512 GB SSD.</p>', 1, 1, 1, 2, GETDATE());
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000003', N'Desktop PC', N'ID10000005', NULL, N'pcs.', 0, 0, 800, 8, N'40 x 18 x 38 cm', N'Desktop computer for the office.', N'<p>Quad-core processor, 8 GB memory, 1 TB disk.</p>', 1, 1, 1, 1, GETDATE());
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000004', N'Smartphone Mini', N'ID10000006', NULL, N'pcs.', 0, 0, 200, 0.15, N'14 x 7 x 1 cm', N'Compact smartphone.', N'<p>5.5-inch screen, 64 GB storage.</p>', 1, 1, 1, 1, GETDATE());
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000005', N'Smartphone Max', N'ID10000006', NULL, N'pcs.', 0, 0, 200, 0.2, N'16 x 8 x 1 cm', N'Smartphone with a large screen.', N'<p>6.7-inch screen, 128 GB storage.</p>', 1, 1, 1, 2, GETDATE());
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder], [DateAdded])
VALUES (N'IDP0000006', N'USB mouse', N'ID10000003', NULL, N'pcs.', 0, 0, 50, 0.1, NULL, N'Optical USB mouse.', N'<p>Optical mouse, 1000 dpi, USB cable.</p>', 1, 1, 1, 1, GETDATE());
GO

-- Prices in price list 6, in the default currency.
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000001', NULL, 10, 45000, N'pcs.', N'RUB');
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000002', NULL, 10, 55000, N'pcs.', N'RUB');
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000003', NULL, 5, 38000, N'pcs.', N'RUB');
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000004', NULL, 20, 20000, N'pcs.', N'RUB');
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000005', NULL, 20, 28000, N'pcs.', N'RUB');
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency]) VALUES (6, N'IDP0000006', NULL, 50, 600, N'pcs.', N'RUB');
GO

-- Photos (ProductPhotoID 1 to 3): files products_pictures/<ProductPhotoID>_big|_middle|_small|_xsmall.jpg;
-- a product's Photo names its first photo's _small file.
INSERT INTO [Catalog].[ProductPhoto] ([ProductID], [Description], [PhotoSortOrder]) VALUES (N'IDP0000001', N'Front view', 1);
INSERT INTO [Catalog].[ProductPhoto] ([ProductID], [Description], [PhotoSortOrder]) VALUES (N'IDP0000001', N'Side view', 2);
INSERT INTO [Catalog].[ProductPhoto] ([ProductID], [Description], [PhotoSortOrder]) VALUES (N'IDP0000002', NULL, 1);
INSERT INTO [Catalog].[Property] ([Name]) VALUES (N'Screen size');
INSERT INTO [Catalog].[Property] ([Name]) VALUES (N'Memory');
INSERT INTO [Catalog].[Property] ([Name]) VALUES (N'Colour');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000001', 1, N'14"');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000001', 2, N'8 GB');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000002', 1, N'15.6"');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000002', 2, N'16 GB');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000003', 2, N'8 GB');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000004', 1, N'5.5"');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000004', 3, N'Black');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000005', 1, N'6.7"');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000005', 3, N'Silver');
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (N'IDP0000006', 3, N'Grey');
INSERT INTO [Catalog].[RelatedProduct] ([ProductID], [LinkedProductID]) VALUES (N'IDP0000001', N'IDP0000006');
INSERT INTO [Catalog].[RelatedProduct] ([ProductID], [LinkedProductID]) VALUES (N'IDP0000002', N'IDP0000006');
INSERT INTO [Catalog].[SpecialOffer] ([ProductID], [SortOrder]) VALUES (N'IDP0000002', 1);
INSERT INTO [Catalog].[SpecialOffer] ([ProductID], [SortOrder]) VALUES (N'IDP0000004', 2);
INSERT INTO [Catalog].[SpecialOffer] ([ProductID], [SortOrder]) VALUES (N'IDP0000006', 3);
GO

-- Orders: statuses (1 is a new order), shipping methods (ID = module), payment types, price discounts. No orders.
INSERT INTO [Order].[OrderStatus] ([StatusName]) VALUES (N'New');
INSERT INTO [Order].[OrderStatus] ([StatusName]) VALUES (N'Processing');
INSERT INTO [Order].[OrderStatus] ([StatusName]) VALUES (N'Shipped');
INSERT INTO [Order].[OrderStatus] ([StatusName]) VALUES (N'Completed');
INSERT INTO [Order].[OrderStatus] ([StatusName]) VALUES (N'Cancelled');
INSERT INTO [Order].[ShippingMethod] ([Name], [Description], [ShippingModuleID], [Enabled], [OrderIndex]) VALUES (N'Pickup', N'Collect the order at the shop.', 1, 1, 1);
INSERT INTO [Order].[ShippingMethod] ([Name], [Description], [ShippingModuleID], [Enabled], [OrderIndex]) VALUES (N'Courier', N'Delivery in town by courier.', 2, 1, 2);
INSERT INTO [Order].[ShippingMethod] ([Name], [Description], [ShippingModuleID], [Enabled], [OrderIndex]) VALUES (N'Post', N'Parcel post, priced by weight.', 3, 1, 3);
INSERT INTO [Order].[ShippingMethod] ([Name], [Description], [ShippingModuleID], [Enabled], [OrderIndex]) VALUES (N'Express', N'Express delivery at the products'' shipping prices.', 4, 1, 4);
INSERT INTO [Order].[PaymentType] ([Name], [Description], [PaymentModuleID], [Enabled], [OrderIndex]) VALUES (N'Cash on delivery', N'Pay the courier or at the shop.', 2, 1, 1);
INSERT INTO [Order].[PaymentType] ([Name], [Description], [PaymentModuleID], [Enabled], [OrderIndex]) VALUES (N'Bank payment slip', N'Print the slip and pay at any bank.', 1, 1, 2);
INSERT INTO [Order].[PaymentType] ([Name], [Description], [PaymentModuleID], [Enabled], [OrderIndex]) VALUES (N'Invoice', N'Invoice for companies.', 16, 1, 3);
INSERT INTO [Order].[PaymentType] ([Name], [Description], [PaymentModuleID], [Enabled], [OrderIndex]) VALUES (N'PayPal', N'Pay online with PayPal.', 6, 1, 4);
INSERT INTO [Order].[OrderPriceDiscount] ([PriceRange], [PercentDiscount]) VALUES (50000, 3);
INSERT INTO [Order].[OrderPriceDiscount] ([PriceRange], [PercentDiscount]) VALUES (100000, 5);
GO
