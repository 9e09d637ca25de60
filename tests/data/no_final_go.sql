CREATE TABLE dbo.Cargo (
	[Id] int NOT NULL
)
GO

CREATE TABLE [dbo].[Leftover] (
	[Id] [int] NOT NULL
) ON [PRIMARY]
