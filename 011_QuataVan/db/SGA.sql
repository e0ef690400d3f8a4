-- The automatic warehouse (Mecalux) that the decision points send box towers out of, whose server can't be had: its
-- table of container exits, as a database of the SQL Server stand-in, where each exit the program tells it stays
-- recorded. The core reaches it through the setup keys SGA_Server and SGA_Database (StrTraza.yml).
-- Load: dotnet stubs/SqlServer/bin/Release/SqlServer.dll --port 1433 --data <folder> --script 011_QuataVan/db/SGA.sql
CREATE DATABASE SGA
USE SGA

CREATE TABLE SalidasContenedores (Id INT IDENTITY(1,1) PRIMARY KEY, Contenedor VARCHAR(20) NOT NULL, Fecha DATETIME, Puesto VARCHAR(20))
