-- Shop database, schema Customers: tables, views and stored procedures.

CREATE SCHEMA [Customers]
GO

CREATE TABLE [Customers].[CustomerGroup] (
    [CustomerGroupID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [GroupName] nvarchar(255) NOT NULL,
    [GroupDiscount] decimal(18,2) NOT NULL DEFAULT (0),
    [OfferListID] int NOT NULL
);
GO

CREATE TABLE [Customers].[Customer] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID2] int NULL,
    [CustomerGroupID] int NOT NULL,
    [Login] nvarchar(100) NOT NULL,
    [Password] nvarchar(100) NOT NULL,
    [FirstName] nvarchar(100) NOT NULL DEFAULT (N''),
    [LastName] nvarchar(100) NOT NULL DEFAULT (N''),
    [BaseContact] int NULL,
    [WWW] nvarchar(255) NULL,
    [RegistrationDateTime] datetime NOT NULL DEFAULT (GETDATE()),
    [Subscribed4News] bit NOT NULL DEFAULT (0),
    [Email] nvarchar(255) NOT NULL DEFAULT (N''),
    [IsAdmin] bit NOT NULL DEFAULT (0)
);
GO

CREATE TABLE [Customers].[CustomerContact] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CustomerID] int NOT NULL,
    [Name] nvarchar(255) NOT NULL,
    [Country] nvarchar(100) NOT NULL,
    [Zone] nvarchar(100) NULL,
    [City] nvarchar(100) NOT NULL,
    [Address] nvarchar(500) NOT NULL,
    [Zip] nvarchar(20) NULL,
    [Telephone] nvarchar(50) NULL,
    [Fax] nvarchar(50) NULL,
    [Email] nvarchar(255) NOT NULL,
    [ICQ] nvarchar(50) NULL
);
GO

CREATE TABLE [Customers].[Country] (
    [CountryID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CountryName] nvarchar(100) NOT NULL,
    [CountryISO2] nvarchar(2) NOT NULL,
    [CountryISO3] nvarchar(3) NOT NULL
);
GO

CREATE PROCEDURE [Customers].[sp_GetOfferListIDByCustomerGroupID]
    @CustomerGroupID int
AS
SET NOCOUNT ON;
SELECT [OfferListID] FROM [Customers].[CustomerGroup] WHERE [CustomerGroupID] = @CustomerGroupID;
GO

CREATE PROCEDURE [Customers].[sp_GetCustomerGroupDiscount]
    @CustomerGroupID int
AS
SET NOCOUNT ON;
SELECT [GroupDiscount] FROM [Customers].[CustomerGroup] WHERE [CustomerGroupID] = @CustomerGroupID;
GO

CREATE PROCEDURE [Customers].[sp_GetCustomerByLoginAndPassword]
    @Login nvarchar(100),
    @Password nvarchar(100)
AS
SET NOCOUNT ON;
SELECT [Customers].[Customer].[ID], [Customers].[Customer].[ID2], [Customers].[Customer].[CustomerGroupID],
    [Customers].[Customer].[Login], [Customers].[Customer].[Password], [Customers].[Customer].[FirstName],
    [Customers].[Customer].[LastName], [Customers].[Customer].[BaseContact], [Customers].[Customer].[WWW],
    [Customers].[Customer].[RegistrationDateTime], [Customers].[Customer].[Subscribed4News],
    [Customers].[Customer].[Email], [Customers].[Customer].[IsAdmin],
    [Customers].[CustomerGroup].[OfferListID], [Customers].[CustomerGroup].[GroupName], [Customers].[CustomerGroup].[GroupDiscount]
FROM [Customers].[Customer] INNER JOIN [Customers].[CustomerGroup]
    ON [Customers].[Customer].[CustomerGroupID] = [Customers].[CustomerGroup].[CustomerGroupID]
WHERE [Customers].[Customer].[Login] = @Login AND [Customers].[Customer].[Password] = @Password;
GO

-- OfferTypeID is the group's price list, under the name ViewCustomer.aspx reads.
CREATE PROCEDURE [Customers].[sp_GetCustomerByID]
    @CustomerID int
AS
SET NOCOUNT ON;
SELECT [Customers].[Customer].[ID], [Customers].[Customer].[ID2], [Customers].[Customer].[CustomerGroupID],
    [Customers].[Customer].[Login], [Customers].[Customer].[Password], [Customers].[Customer].[FirstName],
    [Customers].[Customer].[LastName], [Customers].[Customer].[BaseContact], [Customers].[Customer].[WWW],
    [Customers].[Customer].[RegistrationDateTime], [Customers].[Customer].[Subscribed4News],
    [Customers].[Customer].[Email], [Customers].[Customer].[IsAdmin],
    [Customers].[CustomerGroup].[OfferListID] AS [OfferTypeID], [Customers].[CustomerGroup].[GroupName], [Customers].[CustomerGroup].[GroupDiscount]
FROM [Customers].[Customer] INNER JOIN [Customers].[CustomerGroup]
    ON [Customers].[Customer].[CustomerGroupID] = [Customers].[CustomerGroup].[CustomerGroupID]
WHERE [Customers].[Customer].[ID] = @CustomerID;
GO

CREATE PROCEDURE [Customers].[sp_InsertCustomer]
    @CustomerGroupID int,
    @Login nvarchar(100),
    @Password nvarchar(100),
    @FirstName nvarchar(100),
    @LastName nvarchar(100),
    @BaseContact int = NULL,
    @WWW nvarchar(255) = NULL,
    @RegistrationDateTime datetime,
    @Subscribed4News bit,
    @Email nvarchar(255)
AS
SET NOCOUNT ON;
DECLARE @NewID int;
INSERT INTO [Customers].[Customer] ([CustomerGroupID], [Login], [Password], [FirstName], [LastName], [BaseContact], [WWW], [RegistrationDateTime], [Subscribed4News], [Email])
VALUES (@CustomerGroupID, @Login, @Password, @FirstName, @LastName, @BaseContact, @WWW, @RegistrationDateTime, @Subscribed4News, @Email);
SET @NewID = SCOPE_IDENTITY();
UPDATE [Customers].[Customer] SET [ID2] = @NewID WHERE [ID] = @NewID;
GO

CREATE PROCEDURE [Customers].[sp_GetCustomerID]
    @Login nvarchar(100),
    @RegistrationDateTime datetime
AS
SET NOCOUNT ON;
SELECT TOP 1 [ID] FROM [Customers].[Customer]
WHERE [Login] = @Login AND [RegistrationDateTime] = @RegistrationDateTime
ORDER BY [ID] DESC;
GO

CREATE PROCEDURE [Customers].[sp_UpdateCustomerInfo]
    @CustomerID int,
    @FirstName nvarchar(100),
    @LastName nvarchar(100),
    @WWW nvarchar(255),
    @Subscribed4News bit,
    @Email nvarchar(255)
AS
SET NOCOUNT ON;
UPDATE [Customers].[Customer]
SET [FirstName] = @FirstName, [LastName] = @LastName, [WWW] = @WWW, [Subscribed4News] = @Subscribed4News, [Email] = @Email
WHERE [ID] = @CustomerID;
GO

CREATE PROCEDURE [Customers].[sp_ChangeCustomerGroup]
    @CustomerID int,
    @CustomerGroupID int
AS
SET NOCOUNT ON;
UPDATE [Customers].[Customer] SET [CustomerGroupID] = @CustomerGroupID WHERE [ID] = @CustomerID;
GO

CREATE PROCEDURE [Customers].[sp_ChangeCustomerBaseContact]
    @CustomerID int,
    @BaseContactID int = NULL
AS
SET NOCOUNT ON;
UPDATE [Customers].[Customer] SET [BaseContact] = @BaseContactID WHERE [ID] = @CustomerID;
GO

-- The customer with contacts and stored basket; orders stay.
CREATE PROCEDURE [Customers].[sp_DeleteCustomer]
    @CustomerID int
AS
SET NOCOUNT ON;
DELETE FROM [Customers].[CustomerContact] WHERE [CustomerID] = @CustomerID;
DELETE FROM [Order].[TempOrder] WHERE [CustomerID] = @CustomerID;
DELETE FROM [Customers].[Customer] WHERE [ID] = @CustomerID;
GO

CREATE PROCEDURE [Customers].[sp_GetCustomerContact]
    @CustomerGuid int
AS
SET NOCOUNT ON;
SELECT [ID], [CustomerID], [Name], [Country], [Zone], [City], [Address], [Zip], [Telephone], [Fax], [Email], [ICQ]
FROM [Customers].[CustomerContact] WHERE [CustomerID] = @CustomerGuid
ORDER BY [ID];
GO

CREATE PROCEDURE [Customers].[sp_InsertCustomerContact]
    @CustomerGuid int,
    @Name nvarchar(255),
    @Country nvarchar(100),
    @City nvarchar(100),
    @Zone nvarchar(100) = NULL,
    @Address nvarchar(500),
    @Zip nvarchar(20) = NULL,
    @Telephone nvarchar(50) = NULL,
    @Fax nvarchar(50) = NULL,
    @Email nvarchar(255),
    @ICQ nvarchar(50) = NULL
AS
SET NOCOUNT ON;
INSERT INTO [Customers].[CustomerContact] ([CustomerID], [Name], [Country], [Zone], [City], [Address], [Zip], [Telephone], [Fax], [Email], [ICQ])
VALUES (@CustomerGuid, @Name, @Country, @Zone, @City, @Address, @Zip, @Telephone, @Fax, @Email, @ICQ);
GO

CREATE PROCEDURE [Customers].[sp_UpdateCustomerContact]
    @ContactID int,
    @Name nvarchar(255),
    @Country nvarchar(100),
    @City nvarchar(100),
    @Zone nvarchar(100) = NULL,
    @Address nvarchar(500),
    @Zip nvarchar(20) = NULL,
    @Telephone nvarchar(50) = NULL,
    @Fax nvarchar(50) = NULL,
    @Email nvarchar(255),
    @ICQ nvarchar(50) = NULL
AS
SET NOCOUNT ON;
UPDATE [Customers].[CustomerContact]
SET [Name] = @Name, [Country] = @Country, [Zone] = @Zone, [City] = @City, [Address] = @Address,
    [Zip] = @Zip, [Telephone] = @Telephone, [Fax] = @Fax, [Email] = @Email, [ICQ] = @ICQ
WHERE [ID] = @ContactID;
GO

CREATE PROCEDURE [Customers].[sp_DeleteCustomerContact]
    @ContactID int
AS
SET NOCOUNT ON;
DELETE FROM [Customers].[CustomerContact] WHERE [ID] = @ContactID;
GO

CREATE PROCEDURE [Customers].[sp_GetCountryISO2ByName]
    @Country nvarchar(100)
AS
SET NOCOUNT ON;
SELECT [CountryISO2] FROM [Customers].[Country] WHERE [CountryName] = @Country;
GO

CREATE PROCEDURE [Customers].[sp_GetCountryISO3ByName]
    @Country nvarchar(100)
AS
SET NOCOUNT ON;
SELECT [CountryISO3] FROM [Customers].[Country] WHERE [CountryName] = @Country;
GO
