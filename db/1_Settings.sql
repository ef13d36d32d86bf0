-- Shop database, schema Settings: tables, views and stored procedures.

CREATE SCHEMA [Settings]
GO

CREATE TABLE [Settings].[Settings] (
    [Name] nvarchar(100) NOT NULL PRIMARY KEY,
    [Value] nvarchar(1000) NOT NULL DEFAULT (N'')
);
GO

CREATE TABLE [Settings].[NewsCategory] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL
);
GO

CREATE TABLE [Settings].[News] (
    [NewsID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [NewsCategoryID] int NULL,
    [AddDate] datetime NOT NULL DEFAULT (GETDATE()),
    [Title] nvarchar(255) NOT NULL,
    [Picture] nvarchar(255) NULL,
    [TextAnnotation] ntext NULL,
    [TextToPublication] ntext NULL,
    [TextToEmail] ntext NULL,
    [ShowOnMainPage] bit NOT NULL DEFAULT (1)
);
GO

CREATE TABLE [Settings].[AuxCategory] (
    [ID] int NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL,
    [SortOrder] int NOT NULL DEFAULT (0),
    [Description] ntext NULL
);
GO

CREATE TABLE [Settings].[AuxPage] (
    [AuxPageID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [PsyID] int NOT NULL DEFAULT (0),
    [AuxCategory] int NOT NULL,
    [PageName] nvarchar(255) NOT NULL,
    [PageTitle] nvarchar(255) NULL,
    [PageText] ntext NULL,
    [InternalName] nvarchar(255) NULL,
    [AddAux0] nvarchar(255) NULL,
    [AuxMetaKeyWords] nvarchar(1000) NULL,
    [AuxMetaKeyDescription] nvarchar(1000) NULL,
    [IndexAtSiteMap] bit NOT NULL DEFAULT (1),
    [SortOrder] int NOT NULL DEFAULT (0),
    [ModifyDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

CREATE TABLE [Settings].[MailFormatType] (
    [ID] int NOT NULL PRIMARY KEY,
    [TypeName] nvarchar(255) NOT NULL,
    [SortOrder] int NOT NULL DEFAULT (0),
    [Comment] nvarchar(1000) NULL
);
GO

CREATE TABLE [Settings].[MailFormat] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FormatName] nvarchar(255) NOT NULL,
    [FormatType] int NOT NULL,
    [FormatText] ntext NULL,
    [SortOrder] int NOT NULL DEFAULT (0),
    [Enabled] bit NOT NULL DEFAULT (1)
);
GO

CREATE TABLE [Settings].[SMSModule] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL,
    [Adress] nvarchar(255) NOT NULL,
    [OnSendOrder] bit NOT NULL DEFAULT (1)
);
GO

CREATE TABLE [Settings].[PaymentModule] (
    [ModuleID] int NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NOT NULL,
    [Enabled] bit NOT NULL DEFAULT (0),
    [OrderIndex] int NOT NULL DEFAULT (0)
);
GO

CREATE TABLE [Settings].[PaymentModuleSettings] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ModuleID] int NOT NULL,
    [SettingName] nvarchar(255) NOT NULL,
    [SettingValue] nvarchar(1000) NOT NULL DEFAULT (N'')
);
GO

CREATE TABLE [Settings].[ShippingModule] (
    [ModuleID] int NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NOT NULL,
    [Enabled] bit NOT NULL DEFAULT (0),
    [OrderIndex] int NOT NULL DEFAULT (0)
);
GO

CREATE TABLE [Settings].[ShippingModuleSettings] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ModuleID] int NOT NULL,
    [SettingName] nvarchar(255) NOT NULL,
    [SettingValue] nvarchar(1000) NOT NULL DEFAULT (N'')
);
GO

CREATE TABLE [Settings].[DiscountModule] (
    [ModuleID] int NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NOT NULL,
    [Enabled] bit NOT NULL DEFAULT (0)
);
GO

CREATE VIEW [Settings].[view_GetSettings]
AS
SELECT [Settings].[Settings].[Name], [Settings].[Settings].[Value]
FROM [Settings].[Settings];
GO

CREATE PROCEDURE [Settings].[sp_UpdateSettings]
    @Name nvarchar(100),
    @Value nvarchar(1000)
AS
SET NOCOUNT ON;
IF EXISTS (SELECT [Name] FROM [Settings].[Settings] WHERE [Name] = @Name)
    UPDATE [Settings].[Settings] SET [Value] = ISNULL(@Value, N'') WHERE [Name] = @Name;
ELSE
    INSERT INTO [Settings].[Settings] ([Name], [Value]) VALUES (@Name, ISNULL(@Value, N''));
GO

CREATE PROCEDURE [Settings].[sp_GetNewsByID]
    @NewsID int
AS
SET NOCOUNT ON;
SELECT [NewsID], [NewsCategoryID], [AddDate], [Title], [Picture], [TextAnnotation], [TextToPublication], [TextToEmail], [ShowOnMainPage]
FROM [Settings].[News] WHERE [NewsID] = @NewsID;
GO

CREATE PROCEDURE [Settings].[sp_GetScalarNewsPictureNameByID]
    @NewsID int
AS
SET NOCOUNT ON;
SELECT [Picture] FROM [Settings].[News] WHERE [NewsID] = @NewsID;
GO

CREATE PROCEDURE [Settings].[sp_GetNewsPicturiesByID]
    @NewsCategoryID int
AS
SET NOCOUNT ON;
SELECT [Picture] FROM [Settings].[News] WHERE [NewsCategoryID] = @NewsCategoryID AND [Picture] IS NOT NULL;
GO

CREATE PROCEDURE [Settings].[sp_DeleteNews]
    @NewsID int
AS
SET NOCOUNT ON;
DELETE FROM [Settings].[News] WHERE [NewsID] = @NewsID;
GO

CREATE PROCEDURE [Settings].[sp_DeleteNewsCategory]
    @ID int
AS
SET NOCOUNT ON;
DELETE FROM [Settings].[News] WHERE [NewsCategoryID] = @ID;
DELETE FROM [Settings].[NewsCategory] WHERE [ID] = @ID;
GO

CREATE PROCEDURE [Settings].[sp_GetAuxCountIDByID]
    @AuxPageID int
AS
SET NOCOUNT ON;
SELECT COUNT([AuxPageID]) FROM [Settings].[AuxPage] WHERE [AuxPageID] = @AuxPageID;
GO

CREATE PROCEDURE [Settings].[sp_GetAuxPage]
    @AuxPageID int
AS
SET NOCOUNT ON;
SELECT [AuxPageID], [PsyID], [AuxCategory], [PageName], [PageTitle], [PageText], [AuxMetaKeyWords], [AuxMetaKeyDescription]
FROM [Settings].[AuxPage] WHERE [AuxPageID] = @AuxPageID;
GO

-- The text of the info page chosen as a template.
CREATE PROCEDURE [Settings].[sp_GetAuxTemplate]
    @PageID int
AS
SET NOCOUNT ON;
SELECT [PageText] FROM [Settings].[AuxPage] WHERE [AuxPageID] = @PageID;
GO

CREATE PROCEDURE [Settings].[sp_GetCategoryAuxPages]
    @CategoryID int
AS
SET NOCOUNT ON;
SELECT [AuxPageID], [PsyID], [PageName], [PageTitle], [AuxCategory]
FROM [Settings].[AuxPage] WHERE [AuxCategory] = @CategoryID
ORDER BY [SortOrder];
GO

CREATE PROCEDURE [Settings].[sp_GetMailFormatByID]
    @FormatType int
AS
SET NOCOUNT ON;
SELECT TOP 1 [FormatText] FROM [Settings].[MailFormat]
WHERE [FormatType] = @FormatType AND [Enabled] = 1
ORDER BY [SortOrder], [ID];
GO

CREATE PROCEDURE [Settings].[sp_GetMailSendMessageTemplateByID]
    @ID int
AS
SET NOCOUNT ON;
SELECT [FormatText] FROM [Settings].[MailFormat] WHERE [ID] = @ID;
GO

CREATE PROCEDURE [Settings].[sp_GetMailFormatTypeCommentByID]
    @ID int
AS
SET NOCOUNT ON;
SELECT [Comment] FROM [Settings].[MailFormatType] WHERE [ID] = @ID;
GO

CREATE PROCEDURE [Settings].[sp_GetModuleEnableState]
    @ModuleID int
AS
SET NOCOUNT ON;
SELECT [Enabled] FROM [Settings].[PaymentModule] WHERE [ModuleID] = @ModuleID;
GO

CREATE PROCEDURE [Settings].[sp_UpdateModuleEnableState]
    @ModuleID int,
    @Enabled bit
AS
SET NOCOUNT ON;
UPDATE [Settings].[PaymentModule] SET [Enabled] = @Enabled WHERE [ModuleID] = @ModuleID;
GO

CREATE PROCEDURE [Settings].[sp_GetModuleSettings]
    @ModuleID int
AS
SET NOCOUNT ON;
SELECT [SettingName], [SettingValue] FROM [Settings].[PaymentModuleSettings] WHERE [ModuleID] = @ModuleID
ORDER BY [ID];
GO

CREATE PROCEDURE [Settings].[sp_UpdateModuleSettings]
    @ModuleID int,
    @SettingName nvarchar(255),
    @SettingValue nvarchar(1000)
AS
SET NOCOUNT ON;
IF EXISTS (SELECT [ID] FROM [Settings].[PaymentModuleSettings] WHERE [ModuleID] = @ModuleID AND [SettingName] = @SettingName)
    UPDATE [Settings].[PaymentModuleSettings] SET [SettingValue] = ISNULL(@SettingValue, N'')
    WHERE [ModuleID] = @ModuleID AND [SettingName] = @SettingName;
ELSE
    INSERT INTO [Settings].[PaymentModuleSettings] ([ModuleID], [SettingName], [SettingValue])
    VALUES (@ModuleID, @SettingName, ISNULL(@SettingValue, N''));
GO

-- Called when a payment module is switched off: its payment types go back to the default module 2 ('-', no payment form).
CREATE PROCEDURE [Settings].[sp_SetDefaultPaymentModule]
    @PaymentModuleID int
AS
SET NOCOUNT ON;
UPDATE [Order].[PaymentType] SET [PaymentModuleID] = 2 WHERE [PaymentModuleID] = @PaymentModuleID;
GO

CREATE PROCEDURE [Settings].[sp_GetShippingModuleEnableState]
    @ModuleID int
AS
SET NOCOUNT ON;
SELECT [Enabled] FROM [Settings].[ShippingModule] WHERE [ModuleID] = @ModuleID;
GO

CREATE PROCEDURE [Settings].[sp_UpdateShippingModuleEnableState]
    @ModuleID int,
    @Enabled bit
AS
SET NOCOUNT ON;
UPDATE [Settings].[ShippingModule] SET [Enabled] = @Enabled WHERE [ModuleID] = @ModuleID;
GO

CREATE PROCEDURE [Settings].[sp_GetShippingModuleSettings]
    @ModuleID int
AS
SET NOCOUNT ON;
SELECT [SettingName], [SettingValue] FROM [Settings].[ShippingModuleSettings] WHERE [ModuleID] = @ModuleID
ORDER BY [ID];
GO

CREATE PROCEDURE [Settings].[sp_UpdateShippingModuleSettings]
    @ModuleID int,
    @SettingName nvarchar(255),
    @SettingValue nvarchar(1000)
AS
SET NOCOUNT ON;
IF EXISTS (SELECT [ID] FROM [Settings].[ShippingModuleSettings] WHERE [ModuleID] = @ModuleID AND [SettingName] = @SettingName)
    UPDATE [Settings].[ShippingModuleSettings] SET [SettingValue] = ISNULL(@SettingValue, N'')
    WHERE [ModuleID] = @ModuleID AND [SettingName] = @SettingName;
ELSE
    INSERT INTO [Settings].[ShippingModuleSettings] ([ModuleID], [SettingName], [SettingValue])
    VALUES (@ModuleID, @SettingName, ISNULL(@SettingValue, N''));
GO

-- Called when a shipping module is switched off: the shipping methods of every switched-off module
-- go to the given module (the callers pass 1, no charge).
CREATE PROCEDURE [Settings].[sp_SetDefaultShippingModule]
    @ShippingModuleID int
AS
SET NOCOUNT ON;
UPDATE [Order].[ShippingMethod] SET [ShippingModuleID] = @ShippingModuleID
WHERE [ShippingModuleID] IN (SELECT [ModuleID] FROM [Settings].[ShippingModule] WHERE [Enabled] = 0);
GO

CREATE PROCEDURE [Settings].[sp_GetDiscountModuleEnableState]
    @ModuleID int
AS
SET NOCOUNT ON;
SELECT [Enabled] FROM [Settings].[DiscountModule] WHERE [ModuleID] = @ModuleID;
GO

CREATE PROCEDURE [Settings].[sp_UpdateDiscountModuleEnableState]
    @ModuleID int,
    @Enabled bit
AS
SET NOCOUNT ON;
UPDATE [Settings].[DiscountModule] SET [Enabled] = @Enabled WHERE [ModuleID] = @ModuleID;
GO
