-- Shop database, schema Order: tables, views and stored procedures.
-- Order.CustomerID is Customers.Customer.ID; ShippingMethod and PaymentType hold the names chosen.

CREATE SCHEMA [Order]
GO

CREATE TABLE [Order].[OrderStatus] (
    [OrderStatusID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [StatusName] nvarchar(100) NOT NULL
);
GO

CREATE TABLE [Order].[Order] (
    [OrderID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CustomerID] int NOT NULL,
    [OrderStatusID] int NOT NULL DEFAULT (1),
    [OrderDate] datetime NOT NULL DEFAULT (GETDATE()),
    [PaymentDate] datetime NULL,
    [ShippingMethod] nvarchar(255) NULL,
    [PaymentType] nvarchar(255) NULL,
    [ShippingCost] money NOT NULL DEFAULT (0),
    [Sum] money NOT NULL DEFAULT (0),
    [OrderDiscount] decimal(18,2) NOT NULL DEFAULT (0),
    [CurrencyCode] nvarchar(20) NULL,
    [CurrencyValue] decimal(18,4) NOT NULL DEFAULT (1),
    [AffiliateID] int NOT NULL DEFAULT (0),
    [CustomerIP] nvarchar(50) NULL,
    [CustomerComment] ntext NULL,
    [ShippingName] nvarchar(255) NULL,
    [ShippingCountry] nvarchar(100) NULL,
    [ShippingZone] nvarchar(100) NULL,
    [ShippingCity] nvarchar(100) NULL,
    [ShippingZip] nvarchar(20) NULL,
    [ShippingAddress] nvarchar(500) NULL,
    [ShippingEmail] nvarchar(255) NULL,
    [ShippingTelephone] nvarchar(50) NULL,
    [ShippingFax] nvarchar(50) NULL,
    [BillingName] nvarchar(255) NULL,
    [BillingCountry] nvarchar(100) NULL,
    [BillingZone] nvarchar(100) NULL,
    [BillingCity] nvarchar(100) NULL,
    [BillingZip] nvarchar(20) NULL,
    [BillingAddress] nvarchar(500) NULL,
    [BillingEmail] nvarchar(255) NULL,
    [BillingTelephone] nvarchar(50) NULL,
    [BillingFax] nvarchar(50) NULL
);
GO

-- The ordered products (sp_InsertShippingCartItem).
CREATE TABLE [Order].[ShoppingCart] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderID] int NOT NULL,
    [ProductID] nvarchar(50) NOT NULL,
    [Quantity] int NOT NULL DEFAULT (1)
);
GO

-- Name and price of each ordered product as they were when ordered (sp_InsertOrderedCartItem).
CREATE TABLE [Order].[OrderedCart] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderID] int NOT NULL,
    [ProductID] nvarchar(50) NULL,
    [Name] nvarchar(255) NOT NULL,
    [Price] money NOT NULL DEFAULT (0),
    [Quantity] int NOT NULL DEFAULT (1)
);
GO

CREATE TABLE [Order].[Notification] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OrderID] int NOT NULL,
    [CustomerName] nvarchar(255) NULL,
    [OrderSum] money NOT NULL DEFAULT (0),
    [AddDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

-- A logged-in customer's basket.
CREATE TABLE [Order].[TempOrder] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CustomerID] int NOT NULL,
    [ProductID] nvarchar(50) NOT NULL,
    [Quantity] int NOT NULL DEFAULT (1),
    [AddDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

-- ShippingModuleID is Settings.ShippingModule.ModuleID (1 no charge, 2 fixed price, 3 price per kg, 4 products' shipping prices).
CREATE TABLE [Order].[ShippingMethod] (
    [ShippingMethodID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL,
    [Description] nvarchar(1000) NULL,
    [ShippingModuleID] int NOT NULL DEFAULT (1),
    [Enabled] bit NOT NULL DEFAULT (1),
    [OrderIndex] int NOT NULL DEFAULT (0)
);
GO

-- PaymentModuleID is Settings.PaymentModule.ModuleID.
CREATE TABLE [Order].[PaymentType] (
    [PaymentTypeID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL,
    [Description] nvarchar(1000) NULL,
    [PaymentModuleID] int NOT NULL DEFAULT (2),
    [Enabled] bit NOT NULL DEFAULT (1),
    [OrderIndex] int NOT NULL DEFAULT (0)
);
GO

-- Discount in percent for an order sum of at least PriceRange.
CREATE TABLE [Order].[OrderPriceDiscount] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PriceRange] money NOT NULL,
    [PercentDiscount] decimal(18,2) NOT NULL
);
GO

CREATE VIEW [Order].[view_GetOrderPriceDiscount]
AS
SELECT [Order].[OrderPriceDiscount].[PriceRange], [Order].[OrderPriceDiscount].[PercentDiscount]
FROM [Order].[OrderPriceDiscount];
GO

CREATE VIEW [Order].[view_GetShippingMethods]
AS
SELECT [Order].[ShippingMethod].[ShippingMethodID], [Order].[ShippingMethod].[Name],
    [Order].[ShippingMethod].[Description], [Order].[ShippingMethod].[ShippingModuleID],
    [Order].[ShippingMethod].[OrderIndex]
FROM [Order].[ShippingMethod]
WHERE [Order].[ShippingMethod].[Enabled] = 1;
GO

CREATE VIEW [Order].[view_GetPaymentTypes]
AS
SELECT [Order].[PaymentType].[PaymentTypeID], [Order].[PaymentType].[Name],
    [Order].[PaymentType].[Description], [Order].[PaymentType].[PaymentModuleID],
    [Order].[PaymentType].[OrderIndex]
FROM [Order].[PaymentType]
WHERE [Order].[PaymentType].[Enabled] = 1;
GO
-- Order stored procedures (issue 6): each one as its callers in the code call it.

-- Basket kept for a logged-in customer

CREATE PROCEDURE [Order].[sp_GetTempOrders] @CustomerID int AS BEGIN SET NOCOUNT ON;
SELECT [ProductID], [Quantity] FROM [Order].[TempOrder] WHERE [CustomerID] = @CustomerID
END
GO

CREATE PROCEDURE [Order].[sp_InsertTEMPOrder] @CustomerID int, @ProductID nvarchar(50), @Amount int AS BEGIN SET NOCOUNT ON;
INSERT INTO [Order].[TempOrder] ([CustomerID], [ProductID], [Quantity]) VALUES (@CustomerID, @ProductID, @Amount)
END
GO

CREATE PROCEDURE [Order].[sp_UpdateTEMPOrder] @CustomerID int, @ProductID nvarchar(50), @Amount int AS BEGIN SET NOCOUNT ON;
UPDATE [Order].[TempOrder] SET [Quantity] = @Amount WHERE [CustomerID] = @CustomerID AND [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Order].[sp_DeleteTEMPOrder] @CustomerID int, @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Order].[TempOrder] WHERE [CustomerID] = @CustomerID AND [ProductID] = @ProductID
END
GO

-- Placing an order

-- the checkout's shipping list carries ShippingModuleID as each item's value, and sends that here
CREATE PROCEDURE [Order].[sp_GetShippingMethodNameByID] @ShippingMethodID int AS BEGIN SET NOCOUNT ON;
SELECT [Name] FROM [Order].[view_GetShippingMethods] WHERE [ShippingModuleID] = @ShippingMethodID ORDER BY [OrderIndex]
END
GO

CREATE PROCEDURE [Order].[sp_GetPaymentModuleNameByPaymentTypeName] @PaymentTypeName nvarchar(255) AS BEGIN SET NOCOUNT ON;
SELECT [Settings].[PaymentModule].[Name]
FROM [Order].[PaymentType] INNER JOIN [Settings].[PaymentModule] ON [Order].[PaymentType].[PaymentModuleID] = [Settings].[PaymentModule].[ModuleID]
WHERE [Order].[PaymentType].[Name] = @PaymentTypeName
END
GO

CREATE PROCEDURE [Order].[sp_InsertOrder] @CustomerID int, @ShippingMethod nvarchar(255), @PaymentType nvarchar(255),
    @OrderStatusID int, @AffiliateID int, @ShippingCost money, @OrderDiscount decimal(18, 2), @CustomerIP nvarchar(50),
    @Sum money, @OrderDate datetime, @PaymentDate datetime, @CustomerComment nvarchar(max), @CurrencyCode nvarchar(20),
    @CurrencyValue decimal(18, 4),
    @ShippingName nvarchar(255), @ShippingCountry nvarchar(100), @ShippingZone nvarchar(100), @ShippingCity nvarchar(100),
    @ShippingZip nvarchar(20), @ShippingAddress nvarchar(500), @ShippingEmail nvarchar(255), @ShippingTelephone nvarchar(50),
    @ShippingFax nvarchar(50),
    @BillingName nvarchar(255), @BillingCountry nvarchar(100), @BillingZone nvarchar(100), @BillingCity nvarchar(100),
    @BillingZip nvarchar(20), @BillingAddress nvarchar(500), @BillingEmail nvarchar(255), @BillingTelephone nvarchar(50),
    @BillingFax nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Order].[Order] ([CustomerID], [ShippingMethod], [PaymentType], [OrderStatusID], [AffiliateID], [ShippingCost],
    [OrderDiscount], [CustomerIP], [Sum], [OrderDate], [PaymentDate], [CustomerComment], [CurrencyCode], [CurrencyValue],
    [ShippingName], [ShippingCountry], [ShippingZone], [ShippingCity], [ShippingZip], [ShippingAddress], [ShippingEmail],
    [ShippingTelephone], [ShippingFax], [BillingName], [BillingCountry], [BillingZone], [BillingCity], [BillingZip],
    [BillingAddress], [BillingEmail], [BillingTelephone], [BillingFax])
VALUES (@CustomerID, @ShippingMethod, @PaymentType, @OrderStatusID, @AffiliateID, @ShippingCost,
    @OrderDiscount, @CustomerIP, @Sum, @OrderDate, @PaymentDate, @CustomerComment, @CurrencyCode, @CurrencyValue,
    @ShippingName, @ShippingCountry, @ShippingZone, @ShippingCity, @ShippingZip, @ShippingAddress, @ShippingEmail,
    @ShippingTelephone, @ShippingFax, @BillingName, @BillingCountry, @BillingZone, @BillingCity, @BillingZip,
    @BillingAddress, @BillingEmail, @BillingTelephone, @BillingFax)
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderID] @CustomerID int, @OrderDate datetime AS BEGIN SET NOCOUNT ON;
SELECT [OrderID] FROM [Order].[Order] WHERE [CustomerID] = @CustomerID AND [OrderDate] = @OrderDate
END
GO

CREATE PROCEDURE [Order].[sp_InsertShippingCartItem] @OrderID int, @ProductID nvarchar(50), @Quantity int AS BEGIN SET NOCOUNT ON;
INSERT INTO [Order].[ShoppingCart] ([OrderID], [ProductID], [Quantity]) VALUES (@OrderID, @ProductID, @Quantity)
END
GO

CREATE PROCEDURE [Order].[sp_InsertOrderedCartItem] @OrderID int, @Name nvarchar(255), @Price money, @Quantity int,
    @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Order].[OrderedCart] ([OrderID], [Name], [Price], [Quantity], [ProductID]) VALUES (@OrderID, @Name, @Price, @Quantity, @ProductID)
END
GO

CREATE PROCEDURE [Order].[sp_InsertNotification] @OrderID int, @CustomerName nvarchar(255), @OrderSum money AS BEGIN SET NOCOUNT ON;
INSERT INTO [Order].[Notification] ([OrderID], [CustomerName], [OrderSum]) VALUES (@OrderID, @CustomerName, @OrderSum)
END
GO

-- Order history and details

CREATE PROCEDURE [Order].[sp_GetOrderHistory] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[Order].[OrderID], [Order].[Order].[OrderDiscount], [Order].[OrderStatus].[StatusName], [Order].[Order].[Sum],
    [Order].[Order].[OrderDate], [Order].[Order].[CurrencyCode], [Order].[Order].[CurrencyValue], [Order].[Order].[ShippingMethod],
    [Order].[Order].[PaymentType]
FROM [Order].[Order] INNER JOIN [Order].[OrderStatus] ON [Order].[Order].[OrderStatusID] = [Order].[OrderStatus].[OrderStatusID]
WHERE [Order].[Order].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetCustomerOrderHistory] @CustomerID int, @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[Order].[OrderID], [Order].[Order].[OrderDiscount], [Order].[OrderStatus].[StatusName], [Order].[Order].[Sum],
    [Order].[Order].[OrderDate], [Order].[Order].[CurrencyCode], [Order].[Order].[CurrencyValue], [Order].[Order].[ShippingMethod],
    [Order].[Order].[PaymentType]
FROM [Order].[Order] INNER JOIN [Order].[OrderStatus] ON [Order].[Order].[OrderStatusID] = [Order].[OrderStatus].[OrderStatusID]
WHERE [Order].[Order].[CustomerID] = @CustomerID AND [Order].[Order].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderHistory_byCustomerID] @CustomerID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[Order].[OrderID], [Order].[Order].[OrderDiscount], [Order].[OrderStatus].[StatusName], [Order].[Order].[Sum],
    [Order].[Order].[OrderDate], [Order].[Order].[CurrencyCode], [Order].[Order].[CurrencyValue], [Order].[Order].[ShippingMethod],
    [Order].[Order].[PaymentType], [Customers].[Customer].[ID], [Customers].[Customer].[FirstName], [Customers].[Customer].[LastName],
    [Customers].[Customer].[ID2], [Order].[Order].[CustomerID]
FROM [Order].[Order] INNER JOIN [Order].[OrderStatus] ON [Order].[Order].[OrderStatusID] = [Order].[OrderStatus].[OrderStatusID]
    INNER JOIN [Customers].[Customer] ON [Order].[Order].[CustomerID] = [Customers].[Customer].[ID]
WHERE [Order].[Order].[CustomerID] = @CustomerID ORDER BY [Order].[Order].[OrderDate] DESC
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderHistory_specify] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[Order].[OrderID], [Order].[Order].[OrderDiscount], [Order].[OrderStatus].[StatusName], [Order].[Order].[Sum],
    [Order].[Order].[OrderDate], [Order].[Order].[CurrencyCode], [Order].[Order].[CurrencyValue], [Order].[Order].[ShippingMethod],
    [Order].[Order].[PaymentType], [Customers].[Customer].[ID], [Customers].[Customer].[FirstName], [Customers].[Customer].[LastName],
    [Customers].[Customer].[ID2]
FROM [Order].[Order] INNER JOIN [Order].[OrderStatus] ON [Order].[Order].[OrderStatusID] = [Order].[OrderStatus].[OrderStatusID]
    INNER JOIN [Customers].[Customer] ON [Order].[Order].[CustomerID] = [Customers].[Customer].[ID]
WHERE [Order].[Order].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetCustomerByOrderID] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Customers].[Customer].[ID], [Customers].[Customer].[FirstName], [Customers].[Customer].[LastName]
FROM [Order].[Order] INNER JOIN [Customers].[Customer] ON [Order].[Order].[CustomerID] = [Customers].[Customer].[ID]
WHERE [Order].[Order].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderDetailed] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[Order].*, [Order].[OrderStatus].[StatusName]
FROM [Order].[Order] INNER JOIN [Order].[OrderStatus] ON [Order].[Order].[OrderStatusID] = [Order].[OrderStatus].[OrderStatusID]
WHERE [Order].[Order].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderItems] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Order].[OrderedCart].[Name], [Order].[OrderedCart].[Price], [Order].[OrderedCart].[Quantity],
    [Order].[Order].[OrderDiscount], [Order].[Order].[CurrencyCode], [Order].[Order].[CurrencyValue]
FROM [Order].[OrderedCart] INNER JOIN [Order].[Order] ON [Order].[OrderedCart].[OrderID] = [Order].[Order].[OrderID]
WHERE [Order].[OrderedCart].[OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderItemsNames] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [Name] FROM [Order].[OrderedCart] WHERE [OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderDeliveryService] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [ShippingMethod], [ShippingCost], [CurrencyCode], [CurrencyValue] FROM [Order].[Order] WHERE [OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetChangeOrderStatus] @OrderID int, @OrderStatusID int AS BEGIN SET NOCOUNT ON;
UPDATE [Order].[Order] SET [OrderStatusID] = @OrderStatusID WHERE [OrderID] = @OrderID
END
GO

-- Bills

CREATE PROCEDURE [Order].[sp_GetOrderInfoForBill] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [BillingName], [BillingCountry], [BillingZone], [BillingCity], [BillingZip], [BillingAddress], [Sum], [CurrencyValue], [OrderDiscount]
FROM [Order].[Order] WHERE [OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetOrderInfoForBill2] @OrderID int AS BEGIN SET NOCOUNT ON;
SELECT [OrderDate], [BillingAddress], [Sum], [OrderDiscount], [ShippingCost] FROM [Order].[Order] WHERE [OrderID] = @OrderID
END
GO

CREATE PROCEDURE [Order].[sp_GetCurrencyValueByISO3] @CurrencyISO3 nvarchar(3) AS BEGIN SET NOCOUNT ON;
SELECT [CurrencyValue], [Code] FROM [Catalog].[Currency] WHERE [CurrencyISO3] = @CurrencyISO3
END
GO
