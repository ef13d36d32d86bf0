-- Stand-in replacing the vendor's licence database for this project (AcConnectionString, database Licence).
-- It always refuses: no activation code is ever registered or active, and activating changes nothing.
-- Callers (005 Activation.aspx.vb, 001 Secure.vb) pass @ActivateCode and read ExecuteScalar.

CREATE TABLE [dbo].[Refusal] (
    [isActive] bit NOT NULL
)
GO

INSERT INTO [dbo].[Refusal] ([isActive]) VALUES (0)
GO

CREATE PROCEDURE [dbo].[sp_GetCOUNTActivateCode]
    @ActivateCode nvarchar(255)
AS
SET NOCOUNT ON
SELECT 0
GO

CREATE PROCEDURE [dbo].[sp_GetisActiveByActivateCode]
    @ActivateCode nvarchar(255)
AS
SET NOCOUNT ON
SELECT [isActive] FROM [dbo].[Refusal]
GO

CREATE PROCEDURE [dbo].[sp_ActivateKey]
    @ActivateCode nvarchar(255)
AS
SET NOCOUNT ON
RETURN 0
GO
