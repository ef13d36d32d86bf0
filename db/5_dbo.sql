-- Shop database, schema dbo (exists already): tables and stored procedures.

-- Newsletter subscribers without a customer account; Enable and ActivateDate are set by the mailed activation code.
CREATE TABLE [dbo].[Subscribe] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Email] nvarchar(255) NOT NULL,
    [ActivateCode] nvarchar(50) NOT NULL,
    [DectivateCode] nvarchar(50) NOT NULL,
    [Enable] bit NOT NULL DEFAULT (0),
    [RegDate] datetime NOT NULL DEFAULT (GETDATE()),
    [ActivateDate] datetime NULL
);
GO

CREATE TABLE [dbo].[SubscribeDeactivateReason] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [MessageText] ntext NULL,
    [AddDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

-- Messages sent to customers and subscribers (SendMessage.aspx).
CREATE TABLE [dbo].[MessageLog] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Title] nvarchar(255) NOT NULL,
    [MessageText] ntext NULL,
    [SendDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

CREATE PROCEDURE [dbo].[sp_SubscribeGetEmailCountByEmail]
    @Email nvarchar(255)
AS
SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [dbo].[Subscribe] WHERE [Email] = @Email;
GO

-- Registered customers who already get the news at this address.
CREATE PROCEDURE [dbo].[sp_SubscribeGetRegEmailCountByEmail]
    @Email nvarchar(255)
AS
SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [Customers].[Customer] WHERE [Email] = @Email AND [Subscribed4News] = 1;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeInsertEmail]
    @Email nvarchar(255),
    @ActivateCode nvarchar(50),
    @DectivateCode nvarchar(50)
AS
SET NOCOUNT ON;
INSERT INTO [dbo].[Subscribe] ([Email], [ActivateCode], [DectivateCode], [Enable], [RegDate])
VALUES (@Email, @ActivateCode, @DectivateCode, 0, GETDATE());
GO

CREATE PROCEDURE [dbo].[sp_SubscribeGetEmailCountByActivateCode]
    @ActivateCode nvarchar(50)
AS
SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [dbo].[Subscribe] WHERE [ActivateCode] = @ActivateCode;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeUpdateEnableByActivateCode]
    @ActivateCode nvarchar(50)
AS
SET NOCOUNT ON;
UPDATE [dbo].[Subscribe] SET [Enable] = 1, [ActivateDate] = GETDATE() WHERE [ActivateCode] = @ActivateCode;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeGetDectivateCodeByEmail]
    @Email nvarchar(255)
AS
SET NOCOUNT ON;
SELECT TOP 1 [DectivateCode] FROM [dbo].[Subscribe] WHERE [Email] = @Email;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeGetEmailCountByDeactivateCode]
    @DectivateCode nvarchar(50)
AS
SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [dbo].[Subscribe] WHERE [DectivateCode] = @DectivateCode;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeDeleteEmail]
    @DectivateCode nvarchar(50)
AS
SET NOCOUNT ON;
DELETE FROM [dbo].[Subscribe] WHERE [DectivateCode] = @DectivateCode;
GO

CREATE PROCEDURE [dbo].[sp_SubscribeInsertDeactivateReason]
    @MessageText ntext
AS
SET NOCOUNT ON;
INSERT INTO [dbo].[SubscribeDeactivateReason] ([MessageText], [AddDate]) VALUES (@MessageText, GETDATE());
GO

CREATE PROCEDURE [dbo].[sp_InsertMessage]
    @Title nvarchar(255),
    @MessageText ntext
AS
SET NOCOUNT ON;
INSERT INTO [dbo].[MessageLog] ([Title], [MessageText], [SendDate]) VALUES (@Title, @MessageText, GETDATE());
GO
