-- Shop database, schema Catalog: tables, views and stored procedures.
-- Category and product keys: ID2 is the number, ID the text key the code uses
-- ('ID1' + 7 digits for categories, 'IDP' + 7 digits for products); root categories have ParentCategory N'0'.

CREATE SCHEMA [Catalog]
GO

CREATE TABLE [Catalog].[Category] (
    [ID2] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID] nvarchar(50) NOT NULL,
    [CatalogID] int NOT NULL DEFAULT (1),
    [Name] nvarchar(255) NOT NULL,
    [ParentCategory] nvarchar(50) NOT NULL DEFAULT (N'0'),
    [Description] ntext NULL,
    [Picture] nvarchar(255) NULL,
    [CategorySortOrder] int NOT NULL DEFAULT (0),
    [Enabled] bit NOT NULL DEFAULT (1),
    [Products_Count] int NOT NULL DEFAULT (0)
);
GO

CREATE TABLE [Catalog].[Product] (
    [ID2] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID] nvarchar(50) NOT NULL,
    [Name] nvarchar(255) NOT NULL,
    [ParentCategory] nvarchar(50) NOT NULL,
    [Photo] nvarchar(500) NULL,
    [Unit] nvarchar(50) NULL,
    [Ratio] decimal(18,2) NOT NULL DEFAULT (0),
    [Discount] decimal(18,2) NOT NULL DEFAULT (0),
    [ShippingPrice] money NOT NULL DEFAULT (0),
    [Weight] decimal(18,3) NULL,
    [Size] nvarchar(100) NULL,
    [IsFreeShipping] bit NOT NULL DEFAULT (0),
    [ItemsSold] int NOT NULL DEFAULT (0),
    [BriefDescription] ntext NULL,
    [Description] ntext NULL,
    [RepairDescription] ntext NULL,
    [LocationMap] nvarchar(500) NULL,
    [ShowRatio] bit NOT NULL DEFAULT (0),
    [EnabledRatio] bit NOT NULL DEFAULT (0),
    [Enabled] bit NOT NULL DEFAULT (1),
    [SortOrder] int NOT NULL DEFAULT (0),
    [DateAdded] datetime NOT NULL DEFAULT (GETDATE())
);
GO

-- Prices: one row per price list (OfferListID, the customer group's) and product.
CREATE TABLE [Catalog].[Offer] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OfferListID] int NOT NULL,
    [ProductID] nvarchar(50) NOT NULL,
    [ShopID] int NULL,
    [Amount] int NOT NULL DEFAULT (0),
    [Price] money NOT NULL DEFAULT (0),
    [Unit] nvarchar(50) NULL,
    [Currency] nvarchar(50) NULL
);
GO

CREATE TABLE [Catalog].[Currency] (
    [CurrencyID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NOT NULL,
    [Code] nvarchar(20) NOT NULL,
    [CurrencyISO3] nvarchar(3) NOT NULL,
    [CurrencyValue] decimal(18,4) NOT NULL DEFAULT (1)
);
GO

CREATE TABLE [Catalog].[SpecialOffer] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [SortOrder] int NULL
);
GO

CREATE TABLE [Catalog].[FlagProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CategoryID] nvarchar(50) NOT NULL,
    [ProductID] nvarchar(50) NOT NULL
);
GO

CREATE TABLE [Catalog].[RelatedProduct] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [LinkedProductID] nvarchar(50) NOT NULL
);
GO

-- Picture files are products_pictures/<ProductPhotoID>_big|_middle|_small|_xsmall.jpg.
CREATE TABLE [Catalog].[ProductPhoto] (
    [ProductPhotoID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [Description] nvarchar(500) NULL,
    [PhotoSortOrder] int NOT NULL DEFAULT (0)
);
GO

CREATE TABLE [Catalog].[Property] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(255) NOT NULL
);
GO

CREATE TABLE [Catalog].[ProductProperty] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [PropertyID] int NOT NULL,
    [Value] nvarchar(1000) NOT NULL
);
GO

-- One vote per customer login and product.
CREATE TABLE [Catalog].[Ratio] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [ProductRatio] int NOT NULL,
    [ClientName] nvarchar(100) NOT NULL,
    [AddDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

CREATE TABLE [Catalog].[ProductDiscussion] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] nvarchar(50) NOT NULL,
    [UserName] nvarchar(100) NOT NULL,
    [Subject] nvarchar(255) NULL,
    [Text] ntext NULL,
    [IDCode] nvarchar(50) NULL,
    [AddDate] datetime NOT NULL DEFAULT (GETDATE())
);
GO

CREATE VIEW [Catalog].[view_GetRootCategories]
AS
SELECT [Catalog].[Category].[ID], [Catalog].[Category].[Name], [Catalog].[Category].[Picture],
    [Catalog].[Category].[Products_Count], [Catalog].[Category].[CategorySortOrder]
FROM [Catalog].[Category]
WHERE [Catalog].[Category].[ParentCategory] = N'0' AND [Catalog].[Category].[Enabled] = 1;
GO

CREATE VIEW [Catalog].[view_GetCategoryIDs]
AS
SELECT [Catalog].[Category].[ID]
FROM [Catalog].[Category];
GO

CREATE VIEW [Catalog].[view_GetSpecialOffers]
AS
SELECT ROW_NUMBER() OVER (ORDER BY [Catalog].[SpecialOffer].[SortOrder], [Catalog].[SpecialOffer].[ID]) AS [RowNum],
    [Catalog].[Product].[ID], [Catalog].[Product].[Name], [Catalog].[Product].[Photo],
    [Catalog].[Product].[Discount], [Catalog].[Product].[Ratio], [Catalog].[Product].[ShowRatio],
    [Catalog].[Product].[BriefDescription]
FROM [Catalog].[SpecialOffer] INNER JOIN [Catalog].[Product] ON [Catalog].[SpecialOffer].[ProductID] = [Catalog].[Product].[ID]
WHERE [Catalog].[Product].[Enabled] = 1;
GO

CREATE VIEW [Catalog].[view_GetPaymentMethods]
AS
SELECT [Settings].[PaymentModule].[ModuleID], [Settings].[PaymentModule].[Name],
    [Settings].[PaymentModule].[Enabled], [Settings].[PaymentModule].[OrderIndex]
FROM [Settings].[PaymentModule];
GO

CREATE VIEW [Catalog].[view_GetShippingMethods]
AS
SELECT [Settings].[ShippingModule].[ModuleID], [Settings].[ShippingModule].[Name],
    [Settings].[ShippingModule].[Enabled], [Settings].[ShippingModule].[OrderIndex]
FROM [Settings].[ShippingModule];
GO
-- Catalog stored procedures (issue 6): each one as its callers in the code call it.

-- Categories

CREATE PROCEDURE [Catalog].[sp_GetCategory] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT * FROM [Catalog].[Category] WHERE [ID] = @CategoryID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCOUNTCategoryByID] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [Catalog].[Category] WHERE [ID] = @CategoryID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryName] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Name] FROM [Catalog].[Category] WHERE [ID] = @CategoryID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryParents] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ParentCategory] FROM [Catalog].[Category] WHERE [ID] = @CategoryID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryPictureNameByID] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Picture] FROM [Catalog].[Category] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetSubCategories] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ID], [Name], [Products_Count] FROM [Catalog].[Category]
WHERE [ParentCategory] = @CategoryID AND [Enabled] = 1 ORDER BY [CategorySortOrder]
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryID_C1C2] @C1 nvarchar(255), @C2 nvarchar(255) AS BEGIN SET NOCOUNT ON;
DECLARE @ID1 nvarchar(50);
SELECT @ID1 = [ID] FROM [Catalog].[Category] WHERE [Name] = @C1;
SELECT [ID] FROM [Catalog].[Category] WHERE [Name] = @C2 AND [ParentCategory] = @ID1
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryID_C1C2C3] @C1 nvarchar(255), @C2 nvarchar(255), @C3 nvarchar(255) AS BEGIN SET NOCOUNT ON;
DECLARE @ID1 nvarchar(50);
DECLARE @ID2 nvarchar(50);
SELECT @ID1 = [ID] FROM [Catalog].[Category] WHERE [Name] = @C1;
SELECT @ID2 = [ID] FROM [Catalog].[Category] WHERE [Name] = @C2 AND [ParentCategory] = @ID1;
SELECT [ID] FROM [Catalog].[Category] WHERE [Name] = @C3 AND [ParentCategory] = @ID2
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertCategory] @ID nvarchar(50), @CatalogID int, @Name nvarchar(255), @ParentCategory nvarchar(50),
    @Description nvarchar(max), @Picture nvarchar(255), @CategorySortOrder int, @Enabled bit AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled])
VALUES (@ID, @CatalogID, @Name, @ParentCategory, @Description, @Picture, @CategorySortOrder, @Enabled)
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertCategory_resID] @ID nvarchar(50), @CatalogID int, @Name nvarchar(255), @ParentCategory nvarchar(50),
    @Description nvarchar(max), @Picture nvarchar(255), @CategorySortOrder int, @Enabled bit AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Category] ([ID], [CatalogID], [Name], [ParentCategory], [Description], [Picture], [CategorySortOrder], [Enabled])
VALUES (@ID, @CatalogID, @Name, @ParentCategory, @Description, @Picture, @CategorySortOrder, @Enabled);
SELECT @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteCategory] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[Category] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductCountInCategory] @CategoryID nvarchar(50), @OfferType nvarchar(50) = NULL AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [Catalog].[Product] WHERE [ParentCategory] = @CategoryID AND [Enabled] = 1
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateCategoryProductCount] @CategoryID nvarchar(50), @ProductsCount int AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Category] SET [Products_Count] = @ProductsCount WHERE [ID] = @CategoryID
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateCategoryProductsCountMinus] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Category] SET [Products_Count] = [Products_Count] - 1 WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCustomerGroupDiscountAndOfferListID] @CustomerGroupID int AS BEGIN SET NOCOUNT ON;
SELECT [OfferListID], [GroupDiscount] FROM [Customers].[CustomerGroup] WHERE [CustomerGroupID] = @CustomerGroupID
END
GO

-- Products

CREATE PROCEDURE [Catalog].[sp_GetProductCOUNTbyID] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [Catalog].[Product] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductIDByName] @ProductName nvarchar(255) AS BEGIN SET NOCOUNT ON;
SELECT [ID] FROM [Catalog].[Product] WHERE [Name] = @ProductName
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductInfoByID] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT * FROM [Catalog].[Product] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductNameAndDescription] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Name], [Description] FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCategoryIDByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ParentCategory] FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductCategoryID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ParentCategory] FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductsByCategoryID] @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ID], [Name] FROM [Catalog].[Product] WHERE [ParentCategory] = @CategoryID ORDER BY [Name]
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductRatioByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Ratio] FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateProductRatio] @ProductID nvarchar(50), @Ratio int AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Product] SET [Ratio] = @Ratio WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertProduct] @ID nvarchar(50), @Name nvarchar(255), @ParentCategory nvarchar(50), @Photo nvarchar(500),
    @Unit nvarchar(50), @Ratio int, @Discount decimal(18, 2), @ShippingPrice money, @Weight decimal(18, 3), @Size nvarchar(100),
    @IsFreeShipping bit, @ItemsSold int, @BriefDescription nvarchar(max), @Description nvarchar(max), @ShowRatio bit,
    @EnabledRatio bit, @Enabled bit, @SortOrder int AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size],
    [IsFreeShipping], [ItemsSold], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder])
VALUES (@ID, @Name, @ParentCategory, @Photo, @Unit, @Ratio, @Discount, @ShippingPrice, @Weight, @Size,
    @IsFreeShipping, @ItemsSold, @BriefDescription, @Description, @ShowRatio, @EnabledRatio, @Enabled, @SortOrder)
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertProduct2] @ID nvarchar(50), @Name nvarchar(255), @ParentCategory nvarchar(50), @Photo nvarchar(500),
    @Unit nvarchar(50), @Ratio int, @Discount decimal(18, 2), @ShippingPrice money, @Weight decimal(18, 3), @Size nvarchar(100),
    @IsFreeShipping bit, @ItemsSold int, @BriefDescription nvarchar(max), @Description nvarchar(max), @ShowRatio bit,
    @EnabledRatio bit, @Enabled bit, @SortOrder int AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Product] ([ID], [Name], [ParentCategory], [Photo], [Unit], [Ratio], [Discount], [ShippingPrice], [Weight], [Size],
    [IsFreeShipping], [ItemsSold], [BriefDescription], [Description], [ShowRatio], [EnabledRatio], [Enabled], [SortOrder])
VALUES (@ID, @Name, @ParentCategory, @Photo, @Unit, @Ratio, @Discount, @ShippingPrice, @Weight, @Size,
    @IsFreeShipping, @ItemsSold, @BriefDescription, @Description, @ShowRatio, @EnabledRatio, @Enabled, @SortOrder);
SELECT SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateProduct_A] @ID nvarchar(50), @Name nvarchar(255), @ParentCategory nvarchar(50), @Unit nvarchar(50),
    @Discount decimal(18, 2), @ShippingPrice money, @Weight decimal(18, 3), @Size nvarchar(100), @IsFreeShipping bit,
    @BriefDescription nvarchar(max), @Description nvarchar(max), @ShowRatio bit, @EnabledRatio bit, @Enabled bit, @SortOrder int AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Product] SET [Name] = @Name, [ParentCategory] = @ParentCategory, [Unit] = @Unit, [Discount] = @Discount,
    [ShippingPrice] = @ShippingPrice, [Weight] = @Weight, [Size] = @Size, [IsFreeShipping] = @IsFreeShipping,
    [BriefDescription] = @BriefDescription, [Description] = @Description, [ShowRatio] = @ShowRatio,
    [EnabledRatio] = @EnabledRatio, [Enabled] = @Enabled, [SortOrder] = @SortOrder
WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateProduct_A_2] @ID nvarchar(50), @NewID nvarchar(50) AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Product] SET [ID] = @NewID WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteProduct] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[Offer] WHERE [ProductID] = @ID;
DELETE FROM [Catalog].[SpecialOffer] WHERE [ProductID] = @ID;
DELETE FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ID;
DELETE FROM [Catalog].[ProductProperty] WHERE [ProductID] = @ID;
DELETE FROM [Catalog].[RelatedProduct] WHERE [ProductID] = @ID OR [LinkedProductID] = @ID;
DELETE FROM [Order].[TempOrder] WHERE [ProductID] = @ID;
DELETE FROM [Catalog].[Product] WHERE [ID] = @ID
END
GO

-- Product photos

CREATE PROCEDURE [Catalog].[sp_GetProductMainPhotoByProductID] @ID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Photo] FROM [Catalog].[Product] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateCatalogPhoto] @ID nvarchar(50), @Photo nvarchar(500) AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Product] SET [Photo] = @Photo WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductPhoto] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [ProductPhotoID], [Description] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID ORDER BY [PhotoSortOrder], [ProductPhotoID]
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductPhotoDescription] @ProductPhotoID int AS BEGIN SET NOCOUNT ON;
SELECT [Description] FROM [Catalog].[ProductPhoto] WHERE [ProductPhotoID] = @ProductPhotoID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertCatalogProductPhoto] @ProductID nvarchar(50), @Description nvarchar(500) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[ProductPhoto] ([ProductID], [Description]) VALUES (@ProductID, @Description)
END
GO

-- the newest photo of the product: the caller names its files after this ID
CREATE PROCEDURE [Catalog].[sp_GetProductsByCategory] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT TOP 1 [ProductPhotoID] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID ORDER BY [ProductPhotoID] DESC
END
GO

CREATE PROCEDURE [Catalog].[sp_GetTOP1ProductPhotoByID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT TOP 1 [ProductPhotoID] FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID ORDER BY [PhotoSortOrder], [ProductPhotoID]
END
GO

-- @ProductID is the photo's ID (the caller passes the photo's CommandArgument)
CREATE PROCEDURE [Catalog].[sp_DeleteProductPhotoByID] @ProductID int AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[ProductPhoto] WHERE [ProductPhotoID] = @ProductID
END
GO

-- Properties

CREATE PROCEDURE [Catalog].[sp_GetProductPropertiesByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Catalog].[Property].[Name], [Catalog].[ProductProperty].[Value]
FROM [Catalog].[ProductProperty] INNER JOIN [Catalog].[Property] ON [Catalog].[ProductProperty].[PropertyID] = [Catalog].[Property].[ID]
WHERE [Catalog].[ProductProperty].[ProductID] = @ProductID ORDER BY [Catalog].[ProductProperty].[ID]
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCOUNTPropertyByName] @Name nvarchar(255) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ID]) FROM [Catalog].[Property] WHERE [Name] = @Name
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductPropertyIDByName] @Name nvarchar(255) AS BEGIN SET NOCOUNT ON;
SELECT [ID] FROM [Catalog].[Property] WHERE [Name] = @Name
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertProperty] @Name nvarchar(255) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Property] ([Name]) VALUES (@Name)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteProperty] @ID int AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[Property] WHERE [ID] = @ID
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteAllPropertyInProductsByPropertyID] @PropertyID int AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[ProductProperty] WHERE [PropertyID] = @PropertyID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertProductProperty] @ProductID nvarchar(50), @PropertyID int, @Value nvarchar(1000) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[ProductProperty] ([ProductID], [PropertyID], [Value]) VALUES (@ProductID, @PropertyID, @Value)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteProductPropertyByID] @PropertyID int, @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[ProductProperty] WHERE [PropertyID] = @PropertyID AND [ProductID] = @ProductID
END
GO

-- Ratings

CREATE PROCEDURE [Catalog].[sp_GetCOUNT_Ratio] @ClientName nvarchar(100), @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ProductID]) FROM [Catalog].[Ratio] WHERE [ClientName] = @ClientName AND [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCOUNTRatioByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ProductID]) FROM [Catalog].[Ratio] WHERE [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetAVGRatioByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT ISNULL(AVG([ProductRatio]), 0) FROM [Catalog].[Ratio] WHERE [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertRatio] @ProductID nvarchar(50), @ProductRatio int, @ClientName nvarchar(100) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Ratio] ([ProductID], [ProductRatio], [ClientName]) VALUES (@ProductID, @ProductRatio, @ClientName)
END
GO

-- Discussion

CREATE PROCEDURE [Catalog].[sp_InsertProductDiscussion] @ProductID nvarchar(50), @UserName nvarchar(100), @Subject nvarchar(255),
    @Text nvarchar(max), @IDCode nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[ProductDiscussion] ([ProductID], [UserName], [Subject], [Text], [IDCode])
VALUES (@ProductID, @UserName, @Subject, @Text, @IDCode)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteProductDiscussionByID] @ID int AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[ProductDiscussion] WHERE [ID] = @ID
END
GO

-- Related products

CREATE PROCEDURE [Catalog].[sp_GetRelatedProducts] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT [Catalog].[RelatedProduct].[LinkedProductID], [Catalog].[Product].[Name]
FROM [Catalog].[RelatedProduct] INNER JOIN [Catalog].[Product] ON [Catalog].[RelatedProduct].[LinkedProductID] = [Catalog].[Product].[ID]
WHERE [Catalog].[RelatedProduct].[ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertRelatedProduct] @ProductID nvarchar(50), @RelatedProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[RelatedProduct] ([ProductID], [LinkedProductID]) VALUES (@ProductID, @RelatedProductID)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteRelatedProduct] @ProductID nvarchar(50), @RelatedProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[RelatedProduct] WHERE [ProductID] = @ProductID AND [LinkedProductID] = @RelatedProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetSecondProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT TOP 1 [Catalog].[Product].[ID2]
FROM [Catalog].[RelatedProduct] INNER JOIN [Catalog].[Product] ON [Catalog].[RelatedProduct].[LinkedProductID] = [Catalog].[Product].[ID]
WHERE [Catalog].[RelatedProduct].[ProductID] = @ProductID
END
GO

-- Offers (price lists)

CREATE PROCEDURE [Catalog].[sp_GetProductOfferByID] @ProductID nvarchar(50), @OfferListID int AS BEGIN SET NOCOUNT ON;
SELECT [Catalog].[Offer].[Amount], [Catalog].[Offer].[Price], [Catalog].[Offer].[Unit], [Catalog].[Offer].[Currency],
    [Catalog].[Product].[Discount], [Catalog].[Product].[Weight], [Catalog].[Product].[ShippingPrice], [Catalog].[Product].[ShowRatio]
FROM [Catalog].[Offer] INNER JOIN [Catalog].[Product] ON [Catalog].[Offer].[ProductID] = [Catalog].[Product].[ID]
WHERE [Catalog].[Offer].[ProductID] = @ProductID AND [Catalog].[Offer].[OfferListID] = @OfferListID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetProductNameAndPrice] @ProductID nvarchar(50), @OfferListID int AS BEGIN SET NOCOUNT ON;
SELECT [Catalog].[Product].[Name], [Catalog].[Offer].[Price], [Catalog].[Offer].[Currency]
FROM [Catalog].[Offer] INNER JOIN [Catalog].[Product] ON [Catalog].[Offer].[ProductID] = [Catalog].[Product].[ID]
WHERE [Catalog].[Offer].[ProductID] = @ProductID AND [Catalog].[Offer].[OfferListID] = @OfferListID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetOfferInfo] @ProductID nvarchar(50), @OfferListID int AS BEGIN SET NOCOUNT ON;
SELECT [Price], [Amount], [Unit] FROM [Catalog].[Offer] WHERE [ProductID] = @ProductID AND [OfferListID] = @OfferListID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetCOUNT_OfferProductByProductID] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ProductID]) FROM [Catalog].[Offer] WHERE [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertOffer] @OfferListID int, @ProductID nvarchar(50), @ShopID int, @Amount int, @Price money,
    @Unit nvarchar(50), @Currency nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[Offer] ([OfferListID], [ProductID], [ShopID], [Amount], [Price], [Unit], [Currency])
VALUES (@OfferListID, @ProductID, @ShopID, @Amount, @Price, @Unit, @Currency)
END
GO

CREATE PROCEDURE [Catalog].[sp_UpdateOffer] @OfferListID int, @ProductID nvarchar(50), @Amount int, @Price money,
    @Unit nvarchar(50), @Currency nvarchar(50) AS BEGIN SET NOCOUNT ON;
UPDATE [Catalog].[Offer] SET [Amount] = @Amount, [Price] = @Price, [Unit] = @Unit, [Currency] = @Currency
WHERE [OfferListID] = @OfferListID AND [ProductID] = @ProductID
END
GO

-- Special offers

CREATE PROCEDURE [Catalog].[sp_IsSpecialOffer] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ProductID]) FROM [Catalog].[SpecialOffer] WHERE [ProductID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_InsertSpecialOffer] @ProductID nvarchar(50), @SortOrder int AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[SpecialOffer] ([ProductID], [SortOrder]) VALUES (@ProductID, @SortOrder)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteProductFromSpecialOffer] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[SpecialOffer] WHERE [ProductID] = @ProductID
END
GO

-- Flagged products of a category

CREATE PROCEDURE [Catalog].[sp_InsertFlagProduct] @ProductID nvarchar(50), @CategoryID nvarchar(50) AS BEGIN SET NOCOUNT ON;
INSERT INTO [Catalog].[FlagProduct] ([ProductID], [CategoryID]) VALUES (@ProductID, @CategoryID)
END
GO

CREATE PROCEDURE [Catalog].[sp_DeleteFlagProduct] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
DELETE FROM [Catalog].[FlagProduct] WHERE [ProductID] = @ProductID
END
GO

-- SQLDataCustomize

CREATE PROCEDURE [Catalog].[sp_GetRepairDescription] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT ISNULL([RepairDescription], N'') FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetLocationMap] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT ISNULL([LocationMap], N'') FROM [Catalog].[Product] WHERE [ID] = @ProductID
END
GO

CREATE PROCEDURE [Catalog].[sp_GetPanoramPhotosCount] @ProductID nvarchar(50) AS BEGIN SET NOCOUNT ON;
SELECT COUNT([ProductPhotoID]) FROM [Catalog].[ProductPhoto] WHERE [ProductID] = @ProductID
END
GO
