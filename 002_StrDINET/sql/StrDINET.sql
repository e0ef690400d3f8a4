-- Tables that StrDINET.__AdvSoft reads and writes, on SQL Server.
-- AdvSoft.Integrator: the punch-clock system's punches. Personas: the staff database the punches are processed in.
-- FechaIni/FechaFin are datetime2: an interval without entry or exit keeps that side as 0001-01-01.

USE [AdvSoft.Integrator]

CREATE TABLE Marcajes (Numero int NOT NULL PRIMARY KEY, Empresa int, Productor varchar(20), Fecha date, FechaHoraReal datetime,
    TipoMov varchar(2), Estado int, SubEstado int, Terminal int, TipoMovReal varchar(2))

USE Personas

CREATE TABLE RH_Empleados (Empleado varchar(20) NOT NULL PRIMARY KEY)

CREATE TABLE RH_MarcajesADV (Numero int NOT NULL PRIMARY KEY, Empresa int, Productor varchar(20), FechaHora datetime, TipoMov varchar(2),
    Estado int, SubEstado int, Terminal int, TipoMovReal varchar(2), Fecha date, FechaCrea datetime, FechaModifica datetime)

CREATE TABLE RH_Marcajes (IdMarcaje int IDENTITY(1,1) PRIMARY KEY, Empleado varchar(20), FechaIni datetime2, FechaFin datetime2,
    TerminalIni int, TerminalFin int, Fecha date, Estado varchar(2), HorasIntervalo decimal(9,2), MinutosIntervalo int, FechaJornada date,
    Observacion varchar(255), FechaCrea datetime, FechaModifica datetime)

CREATE TABLE RH_MarcajesProcesamiento (IdProcesado int IDENTITY(1,1) PRIMARY KEY, EmpresaADV int, Fecha date, FechaProcesado datetime,
    Estado char(1), FechaCrea datetime, FechaModifica datetime)

CREATE TABLE RH_Fichajes (IdFichaje int IDENTITY(1,1) PRIMARY KEY, Empleado varchar(20), FechaIni datetime, FechaFin datetime,
    Observacion varchar(255), Externo int)
