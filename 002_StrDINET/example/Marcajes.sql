-- The example's punches, company 6, dated from today (D): E001 works 08:00-16:00 on D-2, and on D-1 08:00-12:00 and
-- from 13:00 without an exit; E002 enters at 22:00 on D-2 and leaves at 06:00 on D-1. Days up to D-5 were registered
-- before, so the run registers D-4 to D and closes the days older than three.
USE Personas
INSERT INTO RH_Empleados (Empleado) VALUES ('E001'), ('E002')
INSERT INTO RH_MarcajesProcesamiento (EmpresaADV, Fecha) VALUES (6, CAST(GETDATE() - 5 AS date))

USE [AdvSoft.Integrator]
INSERT INTO Marcajes (Numero, Empresa, Productor, Fecha, FechaHoraReal, TipoMov, Estado, SubEstado, Terminal, TipoMovReal) VALUES
(1, 6, 'E001', CAST(GETDATE() - 2 AS date), DATEADD(hour, -40, CAST(CAST(GETDATE() AS date) AS datetime)), 'E', 0, 0, 1, 'E'),
(2, 6, 'E001', CAST(GETDATE() - 2 AS date), DATEADD(hour, -32, CAST(CAST(GETDATE() AS date) AS datetime)), 'S', 0, 0, 1, 'S'),
(3, 6, 'E002', CAST(GETDATE() - 2 AS date), DATEADD(hour, -26, CAST(CAST(GETDATE() AS date) AS datetime)), 'E', 0, 0, 2, 'E'),
(4, 6, 'E002', CAST(GETDATE() - 1 AS date), DATEADD(hour, -18, CAST(CAST(GETDATE() AS date) AS datetime)), 'S', 0, 0, 2, 'S'),
(5, 6, 'E001', CAST(GETDATE() - 1 AS date), DATEADD(hour, -16, CAST(CAST(GETDATE() AS date) AS datetime)), 'E', 0, 0, 1, 'E'),
(6, 6, 'E001', CAST(GETDATE() - 1 AS date), DATEADD(hour, -12, CAST(CAST(GETDATE() AS date) AS datetime)), 'S', 0, 0, 1, 'S'),
(7, 6, 'E001', CAST(GETDATE() - 1 AS date), DATEADD(hour, -11, CAST(CAST(GETDATE() AS date) AS datetime)), 'E', 0, 0, 1, 'E')
