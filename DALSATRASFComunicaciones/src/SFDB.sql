-- SFDB: the Servers that the agent announces, the Registro of the requests it got, and its Config.
CREATE TABLE [Servers] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Server] NVARCHAR(100), [System] NVARCHAR(100), [IP] NVARCHAR(50), [Descripcion] NVARCHAR(255));
CREATE TABLE [Registro] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Equipo] NVARCHAR(100), [Fecha] DATETIME);
CREATE TABLE [Config] ([ID] INTEGER PRIMARY KEY AUTOINCREMENT, [Server_Port] INT, [Client_Port] INT, [Sistema] NVARCHAR(100));
