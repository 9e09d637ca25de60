CREATE TABLE [dbo].[Customers] (
	[CustomerId] [int] IDENTITY (1, 1) NOT NULL ,
	[Name] [varchar] (50) NOT NULL ,
	[Email] [varchar] (100) NULL 
) ON [PRIMARY]
GO

CREATE TABLE [dbo].[Orders] (
	[OrderId] [int] IDENTITY (1, 1) NOT NULL ,
	[CustomerId] [int] NOT NULL ,
	[Qty] [int] NOT NULL ,
	[Note] [varchar] (200) NULL 
) ON [PRIMARY]
GO

ALTER TABLE [dbo].[Customers] WITH NOCHECK ADD 
	CONSTRAINT [PK_Customers] PRIMARY KEY  CLUSTERED 
	(
		[CustomerId]
	)  ON [PRIMARY] 
GO

ALTER TABLE [dbo].[Orders] ADD 
	CONSTRAINT [PK_Orders] PRIMARY KEY  CLUSTERED 
	(
		[OrderId]
	)  ON [PRIMARY] 
GO

ALTER TABLE [dbo].[Orders] ADD 
	CONSTRAINT [FK_Orders_Customers] FOREIGN KEY 
	(
		[CustomerId]
	) REFERENCES [dbo].[Customers] (
		[CustomerId]
	)
GO

ALTER TABLE [dbo].[Orders] ADD CONSTRAINT [CK_Qty] CHECK ([Qty] > 0)
GO

 CREATE  INDEX [IX_Qty] ON [dbo].[Orders]([Qty]) ON [PRIMARY]
GO

CREATE VIEW dbo.vOrders
AS
SELECT o.OrderId, o.Qty, c.Name AS CustomerName
FROM dbo.Orders o INNER JOIN dbo.Customers c ON o.CustomerId = c.CustomerId
GO

CREATE PROCEDURE dbo.GetOrders @CustomerId int
AS
-- orders of one customer
SELECT OrderId, Qty FROM dbo.Orders WHERE CustomerId = @CustomerId
GO

GRANT EXECUTE ON dbo.GetOrders TO public
GO

CREATE TRIGGER trOrdersInsert ON dbo.Orders
FOR INSERT
AS
UPDATE dbo.Orders SET Note = 'new' WHERE OrderId IN (SELECT OrderId FROM inserted)
GO

CREATE DEFAULT [dbo].[dfZero] AS 0
GO

CREATE RULE [dbo].[rPositive] AS @value > 0
GO

EXEC sp_bindefault N'[dbo].[dfZero]', N'[Orders].[Qty]'
GO

EXEC sp_bindrule N'[dbo].[rPositive]', N'[Orders].[Qty]'
GO

EXEC sp_addtype N'Quantity', N'smallint', N'NOT NULL'
GO
