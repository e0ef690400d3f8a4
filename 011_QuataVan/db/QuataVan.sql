-- QuataVan's factory database: the tables and views the program reads and writes, then a small seed.
-- Load: dotnet stubs/SqlServer/bin/Release/SqlServer.dll --port 1433 --data <folder> --script 011_QuataVan/db/QuataVan.sql
-- (on a folder that already holds it, the CREATE DATABASE fails and nothing is changed).
CREATE DATABASE QuataVan
USE QuataVan

-- The tables of the production model (the model __QuataVan.DB_ComprobarEstructura checks), with the columns the code
-- also reads and writes.
CREATE TABLE P_ArtBasico (
    TipoBasico VARCHAR(15) NOT NULL,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_ArtBasico PRIMARY KEY (TipoBasico)
)

CREATE TABLE P_ArtGenerico (
    ArtGen VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    TipoBasico VARCHAR(15),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_ArtGenerico PRIMARY KEY (ArtGen)
)

CREATE TABLE P_Plantillas (
    Plantilla VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    FechaDeclaracionLote DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_Plantillas PRIMARY KEY (Plantilla)
)

CREATE TABLE P_PlantillaFases (
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    Orden INT,
    SoloEscanearMP BIT,
    Coeficiente DECIMAL(8,2) DEFAULT 1,
    Familia VARCHAR(3),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_PlantillaFases PRIMARY KEY (Plantilla,Fase)
)

CREATE TABLE P_PlantillaMp (
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Linea INT NOT NULL,
    ArtGen VARCHAR(15),
    Nombre VARCHAR(60),
    Unidades DECIMAL(10,4),
    Peso_kg DECIMAL(10,4),
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CodArticulo VARCHAR(7),
    Familia VARCHAR(3),
    TipoAnimal VARCHAR(15),
    CONSTRAINT PK_P_PlantillaMp PRIMARY KEY (Plantilla,Fase,Linea)
)

CREATE TABLE P_PlantillaPt (
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Linea INT NOT NULL,
    ArtGen VARCHAR(15),
    Nombre VARCHAR(60),
    Unidades DECIMAL(10,4),
    Peso_kg DECIMAL(10,4),
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CodArticulo VARCHAR(7),
    Familia VARCHAR(3),
    TipoAnimal VARCHAR(15),
    ArtGenMP VARCHAR(15),
    CONSTRAINT PK_P_PlantillaPt PRIMARY KEY (Plantilla,Fase,Linea)
)

CREATE TABLE P_TiposMaquinas (
    TipoMaquina VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_TiposMaquinas PRIMARY KEY (TipoMaquina)
)

CREATE TABLE P_Maquinas (
    Maquina VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    TipoMaquina VARCHAR(15),
    IP VARCHAR(25),
    LineaProduccion VARCHAR(15),
    Orden INT,
    ArchivoDatos VARCHAR(255),
    Marca VARCHAR(25),
    Modelo VARCHAR(25),
    FechaCompra DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_Maquinas PRIMARY KEY (Maquina)
)

CREATE TABLE P_PuntosDecision (
    CodPunto VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    DestinoPlcDefecto INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_PuntosDecision PRIMARY KEY (CodPunto)
)

CREATE TABLE P_PuntosDecisionLin (
    CodPunto VARCHAR(15) NOT NULL,
    DestinoFinal VARCHAR(15) NOT NULL,
    DestinoPlc INT,
    Descripcion VARCHAR(30),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    CONSTRAINT PK_P_PuntosDecisionLin PRIMARY KEY (CodPunto,DestinoFinal)
)

CREATE TABLE P_InventarioCajas (
    IdCaja VARCHAR(20) NOT NULL,
    TipoCaja VARCHAR(12),
    IdTorre VARCHAR(20),
    PosTorre INT,
    CajasTorre INT,
    IdElemento VARCHAR(13),
    FechaAsignacion DATETIME,
    Usos INT,
    DestinoFinal VARCHAR(15),
    UltimoPuntoDecision VARCHAR(15),
    FechaPuntoDecision DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    CONSTRAINT PK_P_InventarioCajas PRIMARY KEY (IdCaja)
)

CREATE TABLE P_TiposOrdenes (
    TipoOrden VARCHAR(10) NOT NULL,
    Nombre VARCHAR(60),
    Tipo VARCHAR(1),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_TiposOrdenes PRIMARY KEY (TipoOrden)
)

CREATE TABLE P_RecursosTiempos (
    Recursos VARCHAR(15) NOT NULL,
    CodArticulo VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    kg_Minuto DECIMAL(8,4),
    Personas INT,
    Optimo BIT,
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    DefectoAM BIT,
    DefectoPM BIT,
    CONSTRAINT PK_P_RecursosTiempos PRIMARY KEY (Recursos,CodArticulo)
)

CREATE TABLE P_LineasProduccion (
    LineaProduccion VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    ZonaProd VARCHAR(15),
    Porc_OEE DECIMAL(5,2),
    TipoLinea VARCHAR(15),
    LineaRobotPaletizado INT,
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    HoraComienzo TIME,
    MinutosCambioRef INT,
    CONSTRAINT PK_P_LineasProduccion PRIMARY KEY (LineaProduccion)
)

CREATE TABLE UT_DibujoObjeto (
    Id INT IDENTITY(1,1) NOT NULL,
    TipoElemento VARCHAR(15),
    Elemento VARCHAR(15),
    Tipo VARCHAR(1),
    X DECIMAL(7,2),
    Y DECIMAL(7,2),
    IncX DECIMAL(7,2),
    IncY DECIMAL(7,2),
    Pluma INT,
    Grosor INT,
    Brocha INT,
    Fuente VARCHAR(50),
    AlturaFuente INT,
    Texto VARCHAR(200),
    ToolTip VARCHAR(200),
    Coordenadas VARCHAR(200),
    Orden VARCHAR(200),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    CONSTRAINT PK_UT_DibujoObjeto PRIMARY KEY (Id)
)

CREATE TABLE P_ZonasProduccion (
    ZonaProd VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    Orden INT,
    ZonaPadre VARCHAR(15),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_ZonasProduccion PRIMARY KEY (ZonaProd)
)

CREATE TABLE P_TurnosProduccion (
    TurnoProd VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    ZonaProd VARCHAR(15),
    Orden INT,
    Duracion_h DECIMAL(5,2),
    HoraInicio TIME,
    HoraFin TIME,
    HoraDescanso1 TIME,
    DuracionDescanso1_min INT,
    HoraDescanso2 TIME,
    DuracionDescanso2_min INT,
    HoraDescanso3 TIME,
    DuracionDescanso3_min INT,
    HoraDescanso4 TIME,
    DuracionDescanso4_min INT,
    HoraDescanso5 TIME,
    DuracionDescanso5_min INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_TurnosProduccion PRIMARY KEY (TurnoProd)
)

CREATE TABLE P_OrdenTrabajo (
    OrdenTrabajo VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    Estado VARCHAR(20),
    CodArticulo VARCHAR(15),
    Fecha DATETIME,
    LineaProduccion VARCHAR(15),
    Orden INT,
    DuracionPrevista_min INT,
    FechaPrevActivacion DATETIME,
    FechaActivacion DATETIME,
    FechaFin DATETIME,
    OrdenProd VARCHAR(15),
    FechaCalculo DATETIME,
    kgMpPlan DECIMAL(12,2),
    kgPtPlan DECIMAL(12,2),
    kgMP DECIMAL(12,2),
    kgPT DECIMAL(12,2),
    PorcRendimiento DECIMAL(6,2),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_OrdenTrabajo PRIMARY KEY (OrdenTrabajo)
)

CREATE TABLE P_OrdenProd (
    OrdenProd VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    Plantilla VARCHAR(15),
    TipoOrden VARCHAR(10),
    Fecha DATETIME,
    ZonaProd VARCHAR(15),
    TurnoProd VARCHAR(15),
    Proceso VARCHAR(15),
    Halal BIT,
    FechaDeclaracionLote DATETIME,
    FechaCierre DATETIME,
    UsuarioCierre VARCHAR(20),
    FechaCalculo DATETIME,
    kgMpPlan DECIMAL(12,2),
    kgPtPlan DECIMAL(12,2),
    kgMP DECIMAL(12,2),
    kgPT DECIMAL(12,2),
    PorcRendimiento DECIMAL(6,2),
    Estado VARCHAR(20),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    LoteDespiece VARCHAR(20),
    LoteSacrificio VARCHAR(20),
    FechaSacrificio DATETIME,
    PaisOrigen VARCHAR(3),
    PaisCrianza VARCHAR(3),
    PaisSacrificio VARCHAR(3),
    NrsSacrificio VARCHAR(20),
    PaisDespiece VARCHAR(3),
    NrsDespiece VARCHAR(20),
    TipoAnimal VARCHAR(15),
    CONSTRAINT PK_P_OrdenProd PRIMARY KEY (OrdenProd)
)

CREATE TABLE P_LotesTipos (
    TipoLote VARCHAR(10) NOT NULL,
    Nombre VARCHAR(30),
    Plantilla VARCHAR(50),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_LotesTipos PRIMARY KEY (TipoLote)
)

CREATE TABLE P_Lotes (
    IdLote INT IDENTITY(1,1) NOT NULL,
    Lote VARCHAR(15),
    TipoLote VARCHAR(10),
    Fecha DATETIME,
    Testigo VARCHAR(7),
    CodArtFinal VARCHAR(7),
    PaisOri VARCHAR(3),
    PaisCri VARCHAR(3),
    PaisMat VARCHAR(3),
    NrsMat VARCHAR(20),
    FechaMat DATETIME,
    LoteMat VARCHAR(15),
    PaisDes VARCHAR(3),
    NrsDes VARCHAR(20),
    FechaDes DATETIME,
    LoteDes VARCHAR(15),
    IdOri VARCHAR(20),
    IdMpCambioLote VARCHAR(20),
    OrdenProd VARCHAR(15),
    OrdenTrabajo VARCHAR(15),
    ZonaProd VARCHAR(15),
    LineaProduccion VARCHAR(15),
    TurnoProd VARCHAR(15),
    Halal BIT,
    FechaCalculo DATETIME,
    kgMP DECIMAL(12,2),
    kgPT DECIMAL(12,2),
    PorcRendimiento DECIMAL(6,2),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_Lotes PRIMARY KEY (IdLote)
)

CREATE TABLE P_LotesEncolados (
    IdEncolado INT IDENTITY(1,1) NOT NULL,
    Encolado VARCHAR(15),
    Nombre VARCHAR(50),
    IdLote INT,
    LineaProdFinal VARCHAR(15),
    Tarifa VARCHAR(15),
    PVP DECIMAL(12,4),
    FechaEnvasado DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CodArticulo VARCHAR(15),
    FechaEnvio DATETIME,
    TipoTercero VARCHAR(5),
    CONSTRAINT PK_P_LotesEncolados PRIMARY KEY (IdEncolado)
)

CREATE TABLE P_LotesCriterios (
    IdCriterio INT IDENTITY(1,1) NOT NULL,
    Criterio VARCHAR(15),
    Nombre VARCHAR(50),
    CamposIguales VARCHAR(255),
    CondicionMantenerLote TEXT,
    CondicionCambiarLote TEXT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_LotesCriterios PRIMARY KEY (IdCriterio)
)

CREATE TABLE P_OrdenProdFases (
    OrdenProd VARCHAR(15) NOT NULL,
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Nombre VARCHAR(60),
    Orden INT,
    SoloEscanearMP BIT,
    Coeficiente DECIMAL(8,2),
    Familia VARCHAR(3),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    TipoAnimal VARCHAR(15),
    CONSTRAINT PK_P_OrdenProdFases PRIMARY KEY (OrdenProd,Plantilla,Fase)
)

CREATE TABLE P_OrdenProdMp (
    OrdenProd VARCHAR(15) NOT NULL,
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Linea INT NOT NULL,
    Detalle INT NOT NULL,
    ArtGen VARCHAR(15),
    Nombre VARCHAR(60),
    CodArticulo VARCHAR(7),
    Familia VARCHAR(3),
    Unidades DECIMAL(10,4),
    Peso_kg DECIMAL(10,4),
    Orden INT,
    Destino VARCHAR(10),
    CodPedido VARCHAR(15),
    LineaPedido INT,
    Cliente VARCHAR(12),
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    Lote VARCHAR(15),
    PaisOrigen VARCHAR(2),
    PaisCrianza VARCHAR(2),
    FechaSacrificio DATETIME,
    TipoAnimal VARCHAR(15),
    LoteSacrificio VARCHAR(20),
    CONSTRAINT PK_P_OrdenProdMp PRIMARY KEY (OrdenProd,Plantilla,Fase,Linea,Detalle)
)

CREATE TABLE P_Ordenacion (
    Id INT IDENTITY(1,1) NOT NULL,
    TipoCliente VARCHAR(2),
    Cliente VARCHAR(12),
    Centro VARCHAR(12),
    CodArticulo VARCHAR(7),
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_Ordenacion PRIMARY KEY (Id)
)

CREATE TABLE P_OrdenProdPt (
    OrdenProd VARCHAR(15) NOT NULL,
    Plantilla VARCHAR(15) NOT NULL,
    Fase VARCHAR(15) NOT NULL,
    Linea INT NOT NULL,
    Detalle INT NOT NULL,
    Origen VARCHAR(10),
    ArtGen VARCHAR(15),
    Nombre VARCHAR(60),
    CodArticulo VARCHAR(7),
    Familia VARCHAR(3),
    Unidades DECIMAL(10,4),
    Cajas DECIMAL(10,4),
    Pales DECIMAL(10,6),
    Peso_kg DECIMAL(10,4),
    UnidadesProd DECIMAL(10,4),
    CajasProd DECIMAL(10,4),
    PalesProd DECIMAL(10,6),
    kgProd DECIMAL(10,4),
    UdPrevision DECIMAL(10,4),
    CajasPrevision DECIMAL(10,4),
    PalesPrevision DECIMAL(10,6),
    kgPrevision DECIMAL(10,4),
    UdPedido DECIMAL(10,4),
    CajasPedido DECIMAL(10,4),
    PalesPedido DECIMAL(10,6),
    kgPedido DECIMAL(10,4),
    Orden INT,
    Destino VARCHAR(10),
    CodPedido VARCHAR(15),
    LineaPedido INT,
    FechaEntrega DATETIME,
    TipoCliente VARCHAR(2),
    Cliente VARCHAR(12),
    Centro VARCHAR(12),
    OrdenTrabajo VARCHAR(15),
    Linea_OT INT,
    LineaProduccion VARCHAR(15),
    Recursos VARCHAR(10),
    Personas INT,
    kg_Minuto DECIMAL(8,4),
    HoraPrevista TIME,
    FechaPrevista DATETIME,
    Estado VARCHAR(20),
    FechaGeneracionPalets DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    ArtGenMP VARCHAR(15),
    TipoAnimal VARCHAR(15),
    Lote VARCHAR(20),
    LoteSacrificio VARCHAR(20),
    CONSTRAINT PK_P_OrdenProdPt PRIMARY KEY (OrdenProd,Plantilla,Fase,Linea,Detalle)
)

CREATE TABLE P_PaletsAut (
    IdPalet INT IDENTITY(1,1) NOT NULL,
    SSCC VARCHAR(18),
    OrdenProd VARCHAR(15),
    FechaProd DATETIME,
    OrdenTrabajo VARCHAR(15),
    LineaProduccion VARCHAR(15),
    LineaProduccionPlan VARCHAR(15),
    Estado VARCHAR(12),
    IdGeneracion INT,
    IdPareja INT,
    CodArticulo VARCHAR(15),
    NombreArticulo VARCHAR(50),
    CodPedido VARCHAR(15),
    LineaPedido INT,
    TipoCliente VARCHAR(2),
    FechaEntrega DATETIME,
    Cliente VARCHAR(12),
    Centro VARCHAR(12),
    Plataforma VARCHAR(50),
    TipoPalet VARCHAR(12),
    TipoCaja VARCHAR(12),
    UdCaja INT,
    CajasPalet INT,
    CajasTorre INT,
    UnidadesPrevistas INT,
    NumCajasPrevistas INT,
    NumCajasLeidas INT,
    NumCajasFinales INT,
    FechaInicioPalet DATETIME,
    FechaFinLecturas DATETIME,
    FechaFinPalet DATETIME,
    Id VARCHAR(13),
    CajasFaltan INT,
    CajasVacias INT,
    Orden INT,
    Picos BIT,
    CajasIncompletas BIT,
    CajasRecibeDePareja INT,
    ProcGen VARCHAR(30),
    FechaActPlani DATETIME,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_PaletsAut PRIMARY KEY (IdPalet)
)

CREATE TABLE P_PaletsAutLin (
    IdLinea INT IDENTITY(1,1) NOT NULL,
    IdPalet INT,
    Datamatrix VARCHAR(120),
    IdCaja1 VARCHAR(30),
    IdCaja2 VARCHAR(30),
    IdCaja3 VARCHAR(30),
    NumCajas INT,
    Lote VARCHAR(15),
    FechaEnvasado DATETIME,
    Orden INT,
    UsuarioCrea VARCHAR(20),
    FechaCrea DATETIME,
    UsuarioAnulacion VARCHAR(20),
    FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20),
    FechaModifica DATETIME,
    Observaciones TEXT,
    CONSTRAINT PK_P_PaletsAutLin PRIMARY KEY (IdLinea)
)

-- The boxes whose ID was read when packed, with the lot queued to the labeller they were packed in.
CREATE TABLE P_EncajadoIdCaja (IdCaja VARCHAR(20) NOT NULL PRIMARY KEY, IdEncolado INT, FechaEncajado DATETIME, FechaEnvio DATETIME)

-- Masters of the core (StrTrazaCore) and tables of the ERP the program reads.
CREATE TABLE P_TiposPrevision (
    TipoPrevision VARCHAR(15) NOT NULL PRIMARY KEY, Nombre VARCHAR(60),
    UsuarioCrea VARCHAR(20), FechaCrea DATETIME, UsuarioAnulacion VARCHAR(20), FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20), FechaModifica DATETIME, Observaciones TEXT
)

CREATE TABLE P_Previsiones (
    IdPrevision INT IDENTITY(1,1) PRIMARY KEY, TipoPrevision VARCHAR(15), FechaEntrega DATETIME, TipoCliente VARCHAR(5),
    Cliente VARCHAR(15), Centro VARCHAR(15), CodArticulo VARCHAR(15), Unidades DECIMAL(12,2), Cajas DECIMAL(12,2),
    Peso_kg DECIMAL(12,2), Linea INT
)

CREATE TABLE P_Procesos (
    Proceso VARCHAR(15) NOT NULL PRIMARY KEY, Nombre VARCHAR(60), TipoTransformacion VARCHAR(10),
    UsuarioCrea VARCHAR(20), FechaCrea DATETIME, UsuarioAnulacion VARCHAR(20), FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20), FechaModifica DATETIME, Observaciones TEXT
)

CREATE TABLE P_TiposAnimal (
    TipoAnimal VARCHAR(15) NOT NULL PRIMARY KEY, Nombre VARCHAR(60), SufijoLote VARCHAR(5),
    UsuarioCrea VARCHAR(20), FechaCrea DATETIME, UsuarioAnulacion VARCHAR(20), FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20), FechaModifica DATETIME, Observaciones TEXT
)

CREATE TABLE P_Tubos (
    Tubo VARCHAR(15) NOT NULL PRIMARY KEY, IdTubo INT, Nombre VARCHAR(60), CodArticulo VARCHAR(15),
    UsuarioCrea VARCHAR(20), FechaCrea DATETIME, UsuarioAnulacion VARCHAR(20), FechaAnulacion DATETIME,
    UsuarioModifica VARCHAR(20), FechaModifica DATETIME, Observaciones TEXT
)

CREATE TABLE P_TubosReservas (IdElemento VARCHAR(20) NOT NULL, IdTubo INT NOT NULL, Fecha DATETIME)

CREATE TABLE P_ArtVariantes (IdVariante VARCHAR(15) NOT NULL, COD_ARTICULO VARCHAR(15) NOT NULL, FechaDesde DATETIME)

CREATE TABLE ARTICULOS (
    COD_ARTICULO VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60), FAMILIA VARCHAR(15), Clase VARCHAR(15),
    Tipo_Articulo VARCHAR(15), ArtGen VARCHAR(15), COD_EAN VARCHAR(20), ENVASE VARCHAR(15), TIPO_CAJA VARCHAR(15),
    TIPO_PALET VARCHAR(15), UDS_CAJA INT, CAJAS_PALET INT, TARA DECIMAL(10,3), TARA_BQTA DECIMAL(10,3),
    PESO_MEDIO DECIMAL(10,3), Peso_Min DECIMAL(10,3), Peso_Max DECIMAL(10,3), kg_Minuto DECIMAL(8,4),
    PorcProdAdicional DECIMAL(6,2), FactorCalculoUd DECIMAL(10,4), Halal BIT, TipoAnimal VARCHAR(15),
    Dias_Caducidad_Fresco INT, DiasRetirada INT, TipoEscPT VARCHAR(15), UTIL_CORTE DECIMAL(6,4), Estado VARCHAR(15),
    CYE_GenerarLotes BIT, TipoAux VARCHAR(15), DESTINO VARCHAR(15), FECHA_BLOQUEO DATETIME, LINEA_PR VARCHAR(15), LINEAS_PR VARCHAR(60),
    ArtDefecto BIT, FECHAANULACION DATETIME, CH_ETI_CONTINUO BIT
)

CREATE TABLE TB_FAMILIAS (CODIGO VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60))
CREATE TABLE TB_CLASES (CODIGO VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60))
CREATE TABLE TB_TIPOS_ARTICULO (CODIGO VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60))
CREATE TABLE TB_PAISES (CODIGO VARCHAR(3) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60), Pais VARCHAR(3), PaisOrigen BIT, PaisCrianza BIT, PaisMatanza BIT)
CREATE TABLE TB_UBICACIONES (COD_UBICACION VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60), MateriaPrima BIT)
CREATE TABLE TB_ENVASES (COD_ENVASE VARCHAR(15) NOT NULL PRIMARY KEY, Descripcion VARCHAR(60))
CREATE TABLE TB_TIPOS_CAJA (CODIGO VARCHAR(15) NOT NULL PRIMARY KEY, NOMBRE VARCHAR(60), TARA DECIMAL(10,3), NumCajaRobot INT, CajasTorre INT)
CREATE TABLE TB_ART_TIPOS_ESCANDALLO (TipoEsc VARCHAR(15) NOT NULL PRIMARY KEY, Principal BIT)
CREATE TABLE TB_TERCEROS (COD_TERCERO VARCHAR(15) NOT NULL PRIMARY KEY, TIPO_TERCERO VARCHAR(5), NOMBRE VARCHAR(60), COD_TIPO_P VARCHAR(5))
CREATE TABLE TB_CENTROS (COD_TIPO VARCHAR(5), COD_TERCERO VARCHAR(15) NOT NULL, COD_CENTRO VARCHAR(15) NOT NULL, NOMBRE VARCHAR(60), HORACARGA VARCHAR(5))
CREATE TABLE TB_DESCRIP_ARTICULOS2 (
    COD_TERCERO VARCHAR(15), COD_CENTRO VARCHAR(15), COD_ARTICULO VARCHAR(15), TipoCaja VARCHAR(15), TipoPalet VARCHAR(15),
    UDS_CAJA INT, CAJAS_PALET INT, TARA_BQTA DECIMAL(10,3)
)
CREATE TABLE TB_ARTICULOS_CENTRO (COD_TERCERO VARCHAR(15), COD_CENTRO VARCHAR(15), COD_ARTICULO VARCHAR(15))
CREATE TABLE TB_TARIFAS (Tarifa VARCHAR(15), COD_ARTICULO VARCHAR(15), FechaDesde DATETIME, Precio DECIMAL(12,4))
CREATE TABLE TB_TARIFAS_CLIENTE (TipoCliente VARCHAR(5), Cliente VARCHAR(15), Centro VARCHAR(15), Tarifa VARCHAR(15))

CREATE TABLE TB_PEDIDOS (
    COD_PEDIDO VARCHAR(20) NOT NULL PRIMARY KEY, TIPO_TERCERO VARCHAR(5), COD_TERCERO VARCHAR(15), NOMBRE_TERCERO VARCHAR(60),
    COD_CENTRO VARCHAR(15), NOMBRE_CENTRO VARCHAR(60), FECHA_PEDIDO DATETIME, FECHA_ENTREGA DATETIME, FECHA_CIERRE DATETIME,
    COD_RUTA VARCHAR(15), SIGES_CDDELEGA VARCHAR(15), ESTADO VARCHAR(15), FECHA_ANULACION DATETIME, COD_PEDIDO_ORI VARCHAR(20)
)

CREATE TABLE TB_ELEM_PEDIDO (
    COD_PEDIDO VARCHAR(20) NOT NULL, SIGES_NMLINEA INT NOT NULL, SIGES_CDDELEGA VARCHAR(15), COD_ARTICULO VARCHAR(15),
    CONCEPTO VARCHAR(60), UDS DECIMAL(12,2), PESO DECIMAL(12,3), Tipo_Precio VARCHAR(5), UdAsociadas DECIMAL(12,2),
    UdPrevistas DECIMAL(12,2), ESTADO VARCHAR(15), OP_Codigo VARCHAR(15), OP_Linea INT, COD_PEDIDO_ORI VARCHAR(20),
    PRIMARY KEY (COD_PEDIDO, SIGES_NMLINEA)
)

CREATE TABLE TB_ALBC_CAB (NUM_ALBARAN VARCHAR(20) NOT NULL PRIMARY KEY, COD_PEDIDO VARCHAR(20), Ref_Tercero VARCHAR(30), Fecha_Cierre DATETIME, NOMBRE_CENTRO VARCHAR(60))

CREATE TABLE ELEM_RECEPCION (
    ID VARCHAR(20) NOT NULL PRIMARY KEY, COD_PALET VARCHAR(20), COD_ARTICULO VARCHAR(15), CodArticuloFinal VARCHAR(15),
    PESO_BRUTO DECIMAL(12,3), TARA DECIMAL(12,3), TaraPalets DECIMAL(12,3), NetoOrigen DECIMAL(12,3), NUM_BULTOS INT,
    CONT_ET INT, NumCajas INT, NumUnidades INT, NumPalets INT, TipoCaja VARCHAR(15), TipoPalet VARCHAR(15),
    Lote2 VARCHAR(20), Lote2Origen VARCHAR(20), Lote2Destino VARCHAR(20), LoteOrigen VARCHAR(20), IdLoteOrigen INT,
    FECHA_PROD DATETIME, FECHA_ENTRADA DATETIME, FECHA_CAD DATETIME, FECHA_PREF DATETIME, FechaEnvasado DATETIME,
    FECHA_MATANZA DATETIME, DESTINO VARCHAR(20), OpOrigen VARCHAR(15), OtOrigen VARCHAR(15), OpDestino VARCHAR(15),
    OtDestino VARCHAR(15), ParteOrigen VARCHAR(15), ParteDestino VARCHAR(15), LineaProduccion VARCHAR(15),
    LineaProdDestino VARCHAR(15), USUBLOQUEO VARCHAR(20), FechaBloqueo DATETIME, COD_PEDIDO_VENTA VARCHAR(20),
    LIN_PEDIDO INT, COD_CLIENTE VARCHAR(15), COD_UBICACION VARCHAR(15), IdCaja VARCHAR(20), TipoRegistro VARCHAR(20),
    PAIS_ORIGEN VARCHAR(3), PAIS_CRIANZA VARCHAR(3), PAIS_SACRIFICIO VARCHAR(3), PAIS_DESPIECE VARCHAR(3),
    NRS_MATADERO VARCHAR(20), NRS_DESPIECE VARCHAR(20), ObsDesglose VARCHAR(255), PartidaT VARCHAR(20),
    ESTADO VARCHAR(15), PROVEEDOR VARCHAR(15), Marca VARCHAR(15), CodPedidoCompra VARCHAR(20), FECHACREA DATETIME,
    NetoDestino DECIMAL(12,3), FechaRec DATETIME, CC VARCHAR(15), UtilidadDesde DATETIME, UtilidadHasta DATETIME, FechaPrevista DATETIME,
    DestinoDetalle VARCHAR(60), TaraCajas DECIMAL(12,3), TaraUnidades DECIMAL(12,3), TaraOrigen DECIMAL(12,3), TaraDestino DECIMAL(12,3),
    ORIGEN VARCHAR(20), CodArticuloCaja VARCHAR(15), Provisional BIT
)

CREATE TABLE ELEM_AUX (
    ID VARCHAR(20) NOT NULL PRIMARY KEY, COD_PALET VARCHAR(20), COD_ARTICULO VARCHAR(15), PESO_BRUTO DECIMAL(12,3),
    TARA DECIMAL(12,3), NUM_BULTOS INT, NumCajas INT, NumUnidades INT, Lote2 VARCHAR(20), Lote2Origen VARCHAR(20),
    LoteOrigen VARCHAR(20), FECHA_PROD DATETIME, FECHA_ENTRADA DATETIME, FechaEnvasado DATETIME, DESTINO VARCHAR(20),
    OpOrigen VARCHAR(15), OtOrigen VARCHAR(15), OpDestino VARCHAR(15), OtDestino VARCHAR(15), LineaProduccion VARCHAR(15),
    USUBLOQUEO VARCHAR(20), TipoRegistro VARCHAR(20), ESTADO VARCHAR(15), Lote2Destino VARCHAR(20), LineaProdDestino VARCHAR(15),
    CodArticuloFinal VARCHAR(15), FECHA_MATANZA DATETIME, FECHA_CAD DATETIME
)

CREATE TABLE MRP_Formulas (Formula VARCHAR(15) NOT NULL, Version INT, TipoFormula VARCHAR(20), Estado VARCHAR(15), CodArticulo VARCHAR(15), FechaDesde DATETIME, Cantidad DECIMAL(12,4))
CREATE TABLE MRP_FormulasLin (Formula VARCHAR(15) NOT NULL, Version INT, TipoFormula VARCHAR(20), TipoLinea VARCHAR(10), CodArticulo VARCHAR(15), Cantidad_OUT DECIMAL(12,4))
CREATE TABLE Personal (COD_Personal VARCHAR(15) NOT NULL PRIMARY KEY, Nombre VARCHAR(60), CH_DESHUESADOR BIT, FechaAnulacion DATETIME)
-- Purchases of live animals: the lots (partidas) and their carcasses, the farms they come from.
CREATE TABLE MV_Partidas (
    Id INT IDENTITY(1,1) PRIMARY KEY, Empresa VARCHAR(15), Delegacion VARCHAR(15), Ano VARCHAR(4), Serie VARCHAR(5), Numero INT, Fecha DATETIME,
    TipoProveedor VARCHAR(5), Proveedor VARCHAR(15)
)
CREATE TABLE MV_PartidasLin (
    Id INT NOT NULL, Linea INT NOT NULL, CodArticulo VARCHAR(15), Tipo VARCHAR(5), NumeroPelo VARCHAR(20), FECHA_SACRIFICIO DATETIME,
    FechaMatanza DATETIME, OrdenMatanza INT, Sexo VARCHAR(2), Raza VARCHAR(15), FechaNacimiento DATETIME, PaisOri VARCHAR(3), PaisCri VARCHAR(3),
    PaisSac VARCHAR(3), AptoConsumo VARCHAR(5), Explotacion VARCHAR(20), LoteSacrificio VARCHAR(20), Tara DECIMAL(10,2),
    FechaClasificacion DATETIME, FechaClasificacion_SH DATETIME, Clasificacion VARCHAR(60), PesoBruto DECIMAL(10,2), PesoNeto_SD DECIMAL(10,2),
    PesoNeto DECIMAL(10,2), PesoNetoConOreo DECIMAL(10,2), EsMaquila BIT, CodArtFact VARCHAR(15), PesoVivo DECIMAL(10,2),
    CodArtCompra VARCHAR(15), FichaDAC VARCHAR(30), PRIMARY KEY (Id, Linea)
)
CREATE TABLE MV_Explotaciones (Explotacion VARCHAR(20) NOT NULL PRIMARY KEY, Nombre VARCHAR(60), FichaDAC VARCHAR(30))
CREATE TABLE MV_PartidasLinPlan (Id INT NOT NULL, Linea INT NOT NULL, OrdenProd VARCHAR(15) NOT NULL)
CREATE TABLE MV_Razas (Raza VARCHAR(15) NOT NULL PRIMARY KEY, Descripcion VARCHAR(60))
CREATE TABLE UT_GruposLin (TipoGrupo VARCHAR(15), Grupo VARCHAR(15), Codigo VARCHAR(15))
-- Labels in the printers' language ({COLUMN}: a value of the data printed), blocked lots, and the restrictions (SQL on the
-- element, {Key}: a value given) on what enters a process.
CREATE TABLE P_Etiquetas (Etiqueta VARCHAR(20) NOT NULL PRIMARY KEY, Nombre VARCHAR(60), Plantilla TEXT)
CREATE TABLE LotesBloqueados (Lote VARCHAR(20) NOT NULL, CodArticulo VARCHAR(15), Motivo VARCHAR(255), UsuBloqueo VARCHAR(20), FechaBloqueo DATETIME)
CREATE TABLE P_Restricciones (Tipo VARCHAR(15) NOT NULL, Nombre VARCHAR(60), Condicion TEXT)

-- The workstation's configuration, the audit log, code equivalences, counters and the users of the application.
CREATE TABLE ParametrosConfiguracion (Parametro VARCHAR(60) NOT NULL PRIMARY KEY, Valor VARCHAR(255), Observaciones TEXT)
CREATE TABLE AuditLog (
    Id INT IDENTITY(1,1) PRIMARY KEY, Fecha DATETIME, Usuario VARCHAR(50), Puesto VARCHAR(50), Tabla VARCHAR(60),
    Clave VARCHAR(100), Accion VARCHAR(60), Nivel INT, Texto TEXT
)
CREATE TABLE Equivalencias (Tabla VARCHAR(60), Empresa VARCHAR(15), Codigo VARCHAR(30), CodigoExterno VARCHAR(30))
CREATE TABLE Contadores (Tipo VARCHAR(15) NOT NULL, Clave VARCHAR(30) NOT NULL, Numero INT, PRIMARY KEY (Tipo, Clave))
CREATE TABLE Users (
    UserId INT IDENTITY(1,1) PRIMARY KEY, UserCode VARCHAR(50), UserName VARCHAR(100), IsAdmin BIT DEFAULT 0,
    CreateDate DATETIME, UpdateDate DATETIME, CancelationDate DATETIME, Notes TEXT
)

-- Views: the orders and forecasts of the ERP to import (ELVONEX_*) and to list (CYE_*).
CREATE VIEW ELVONEX_Pedidos AS
SELECT 'Pedido' Tipo, C.COD_PEDIDO CodPedido, L.SIGES_NMLINEA Linea, C.FECHA_ENTREGA FechaEntrega, C.TIPO_TERCERO TipoCliente,
       C.COD_TERCERO CodCliente, C.COD_CENTRO CodCentro, L.COD_ARTICULO CodArticulo, L.UDS UdPedido,
       L.UDS / NULLIF(A.UDS_CAJA, 0) CajasPedido, L.PESO kgPedido, 0 UdPrevision, 0 CajasPrevision, 0 kgPrevision, A.CAJAS_PALET [Cajas/Pale]
FROM TB_PEDIDOS C JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO = C.COD_PEDIDO LEFT JOIN ARTICULOS A ON A.COD_ARTICULO = L.COD_ARTICULO
WHERE C.FECHA_CIERRE IS NULL

CREATE VIEW ELVONEX_Prevision AS
SELECT 'Prevision' Tipo, '' CodPedido, P.Linea, P.FechaEntrega, P.TipoCliente, P.Cliente CodCliente, P.Centro CodCentro,
       P.CodArticulo, 0 UdPedido, 0 CajasPedido, 0 kgPedido, P.Unidades UdPrevision, P.Cajas CajasPrevision, P.Peso_kg kgPrevision,
       A.CAJAS_PALET [Cajas/Pale]
FROM P_Previsiones P LEFT JOIN ARTICULOS A ON A.COD_ARTICULO = P.CodArticulo

CREATE VIEW CYE_Prevision AS
SELECT P.TipoPrevision, T.Nombre NombrePrevision, P.FechaEntrega, P.TipoCliente, P.Cliente, P.Centro, P.CodArticulo,
       A.NOMBRE Articulo, P.Unidades, P.Cajas, P.Peso_kg
FROM P_Previsiones P LEFT JOIN P_TiposPrevision T ON T.TipoPrevision = P.TipoPrevision LEFT JOIN ARTICULOS A ON A.COD_ARTICULO = P.CodArticulo

CREATE VIEW CYE_Pedidos AS
SELECT C.COD_PEDIDO CodPedido, L.SIGES_NMLINEA Linea, C.FECHA_ENTREGA FechaEntrega, C.TIPO_TERCERO TipoCliente,
       C.COD_TERCERO Cliente, C.NOMBRE_TERCERO NombreCliente, C.COD_CENTRO Centro, C.NOMBRE_CENTRO NombreCentro,
       L.COD_ARTICULO CodArticulo, A.NOMBRE Articulo, L.UDS Unidades, L.PESO Peso_kg, L.OP_Codigo OrdenProd
FROM TB_PEDIDOS C JOIN TB_ELEM_PEDIDO L ON L.COD_PEDIDO = C.COD_PEDIDO LEFT JOIN ARTICULOS A ON A.COD_ARTICULO = L.COD_ARTICULO

CREATE VIEW V_Formulas AS
SELECT F.Formula, F.Version, F.TipoFormula, F.Estado, F.CodArticulo CodArticuloOUT, A.NOMBRE NombreOUT, L.CodArticulo CodArticuloIN,
       L.Cantidad_OUT, 100 PorcReparto, 0 DiasMadMin, 0 DiasMadMax, 0 DiasVacioMin, 0 DiasVacioMax
FROM MRP_Formulas F JOIN MRP_FormulasLin L ON L.Formula = F.Formula LEFT JOIN ARTICULOS A ON A.COD_ARTICULO = F.CodArticulo

-- Seed: a cut and pack plant with two lines, a few articles, customers and orders of today, a template,
-- a production order with its product lines and work orders, lots, pallets and the configuration.
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('ELVONEX_ClasesArticulos', 'CYE')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_ClasesArticulos', 'CYE')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_TipoCliente', 'C')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('RecetaEnfardado', '021')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('PaletizadoAutomatico', '0')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('UbicacionPT', 'PT01')

INSERT INTO P_Procesos (Proceso, Nombre, TipoTransformacion) VALUES ('CYE', 'Corte y envasado', 'CYE')
INSERT INTO P_ZonasProduccion (ZonaProd, Nombre) VALUES ('SALA1', 'Sala de corte 1')
INSERT INTO P_TurnosProduccion (TurnoProd, Nombre, HoraInicio) VALUES ('M', 'Mañana', '06:00')
INSERT INTO P_TurnosProduccion (TurnoProd, Nombre, HoraInicio) VALUES ('T', 'Tarde', '14:00')
INSERT INTO P_LineasProduccion (LineaProduccion, Nombre, ZonaProd, Orden, LineaRobotPaletizado) VALUES ('C21', 'Línea 21', 'SALA1', 1, 0)
INSERT INTO P_LineasProduccion (LineaProduccion, Nombre, ZonaProd, Orden, LineaRobotPaletizado) VALUES ('C22', 'Línea 22', 'SALA1', 2, 0)
INSERT INTO P_TiposMaquinas (TipoMaquina, Nombre) VALUES ('Etiquetadora', 'Etiquetadora')
INSERT INTO P_Maquinas (Maquina, Nombre, TipoMaquina, LineaProduccion, IP) VALUES ('ET21', 'Etiquetadora línea 21', 'Etiquetadora', 'C21', '127.0.0.1')

INSERT INTO P_TiposOrdenes (TipoOrden, Nombre, Tipo) VALUES ('Corte', 'Corte y envasado', 'C')
INSERT INTO P_TiposOrdenes (TipoOrden, Nombre, Tipo) VALUES ('Despiece', 'Despiece', 'D')
INSERT INTO P_TiposOrdenes (TipoOrden, Nombre, Tipo) VALUES ('Trabucado', 'Trabucado', 'T')
INSERT INTO P_TiposPrevision (TipoPrevision, Nombre) VALUES ('SEM', 'Previsión semanal')
INSERT INTO P_TiposPrevision (TipoPrevision, Nombre) VALUES ('PROMO', 'Promoción')
INSERT INTO P_TiposAnimal (TipoAnimal, Nombre, SufijoLote) VALUES ('CERDO', 'Cerdo', '01')

INSERT INTO TB_FAMILIAS (CODIGO, NOMBRE) VALUES ('LOMO', 'Lomo')
INSERT INTO TB_FAMILIAS (CODIGO, NOMBRE) VALUES ('PANC', 'Panceta')
INSERT INTO TB_CLASES (CODIGO, NOMBRE) VALUES ('CYE', 'Corte y envasado')
INSERT INTO TB_TIPOS_CAJA (CODIGO, NOMBRE, TARA, NumCajaRobot, CajasTorre) VALUES ('CJ40', 'Caja 40x30', 0.45, 1, 8)
INSERT INTO TB_TIPOS_CAJA (CODIGO, NOMBRE, TARA, NumCajaRobot, CajasTorre) VALUES ('EUR', 'Palet europeo', 18.5, 0, 0)
INSERT INTO P_ArtGenerico (ArtGen, Nombre) VALUES ('LOMO', 'Lomo de cerdo')
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, COD_EAN, TIPO_CAJA, TIPO_PALET, UDS_CAJA, CAJAS_PALET, TARA, PESO_MEDIO, kg_Minuto, Halal, CYE_GenerarLotes)
    VALUES ('1001', 'Lomo fileteado 500 g', 'LOMO', 'CYE', 'LOMO', '8436020010014', 'CJ40', 'EUR', 8, 60, 0.45, 0.5, 12, 0, 1)
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, COD_EAN, TIPO_CAJA, TIPO_PALET, UDS_CAJA, CAJAS_PALET, TARA, PESO_MEDIO, kg_Minuto, Halal, CYE_GenerarLotes)
    VALUES ('1002', 'Panceta en tiras 400 g', 'PANC', 'CYE', 'LOMO', '8436020010021', 'CJ40', 'EUR', 10, 60, 0.45, 0.4, 10, 0, 1)
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, TIPO_CAJA, UDS_CAJA, PESO_MEDIO)
    VALUES ('9001', 'Lomo de cerdo (materia prima)', 'LOMO', 'MP', 'LOMO', 'EUR', 1, 6)
INSERT INTO P_RecursosTiempos (Recursos, CodArticulo, Nombre, kg_Minuto, Personas, Optimo, Orden, DefectoAM, DefectoPM)
    VALUES ('R4', '1001', '4 personas', 12, 4, 1, 1, 1, 0)
INSERT INTO P_RecursosTiempos (Recursos, CodArticulo, Nombre, kg_Minuto, Personas, Optimo, Orden, DefectoAM, DefectoPM)
    VALUES ('R3', '1002', '3 personas', 10, 3, 1, 1, 1, 0)

INSERT INTO TB_TERCEROS (COD_TERCERO, TIPO_TERCERO, NOMBRE) VALUES ('00909', 'C', 'Supermercados del Norte')
INSERT INTO TB_CENTROS (COD_TIPO, COD_TERCERO, COD_CENTRO, NOMBRE, HORACARGA) VALUES ('C', '00909', '01', 'Plataforma Norte', '16:00')
INSERT INTO TB_CENTROS (COD_TIPO, COD_TERCERO, COD_CENTRO, NOMBRE, HORACARGA) VALUES ('C', '00909', '02', 'Plataforma Sur', '18:00')
INSERT INTO TB_PEDIDOS (COD_PEDIDO, TIPO_TERCERO, COD_TERCERO, NOMBRE_TERCERO, COD_CENTRO, NOMBRE_CENTRO, FECHA_PEDIDO, FECHA_ENTREGA)
    VALUES ('PV-0001', 'C', '00909', 'Supermercados del Norte', '01', 'Plataforma Norte', CAST(GETDATE() AS DATE), CAST(GETDATE() AS DATE))
INSERT INTO TB_PEDIDOS (COD_PEDIDO, TIPO_TERCERO, COD_TERCERO, NOMBRE_TERCERO, COD_CENTRO, NOMBRE_CENTRO, FECHA_PEDIDO, FECHA_ENTREGA)
    VALUES ('PV-0002', 'C', '00909', 'Supermercados del Norte', '02', 'Plataforma Sur', CAST(GETDATE() AS DATE), CAST(GETDATE() AS DATE))
INSERT INTO TB_ELEM_PEDIDO (COD_PEDIDO, SIGES_NMLINEA, COD_ARTICULO, CONCEPTO, UDS, PESO, OP_Codigo, OP_Linea) VALUES ('PV-0001', 1, '1001', 'Lomo fileteado 500 g', 480, 240, 'OPC-0000001', 1)
INSERT INTO TB_ELEM_PEDIDO (COD_PEDIDO, SIGES_NMLINEA, COD_ARTICULO, CONCEPTO, UDS, PESO, OP_Codigo, OP_Linea) VALUES ('PV-0002', 1, '1002', 'Panceta en tiras 400 g', 600, 240, 'OPC-0000001', 2)
INSERT INTO P_Previsiones (TipoPrevision, FechaEntrega, TipoCliente, Cliente, Centro, CodArticulo, Unidades, Cajas, Peso_kg)
    VALUES ('SEM', CAST(GETDATE() + 1 AS DATE), 'C', '00909', '01', '1001', 960, 120, 480)
INSERT INTO P_Previsiones (TipoPrevision, FechaEntrega, TipoCliente, Cliente, Centro, CodArticulo, Unidades, Cajas, Peso_kg)
    VALUES ('PROMO', CAST(GETDATE() + 2 AS DATE), 'C', '00909', '02', '1002', 1200, 120, 480)

INSERT INTO P_Plantillas (Plantilla, Nombre) VALUES ('Corte', 'Corte y envasado de lomo y panceta')
INSERT INTO P_PlantillaFases (Plantilla, Fase, Nombre, Orden) VALUES ('Corte', '1', 'Corte y envasado', 1)
INSERT INTO P_PlantillaMp (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden) VALUES ('Corte', '1', 1, 'LOMO', 'Lomo de cerdo', 1, 6, 1)
INSERT INTO P_PlantillaPt (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden) VALUES ('Corte', '1', 1, 'LOMO', 'Lomo fileteado', 1, 0.5, 1)
-- Templates of the cutting (Despiece: half carcasses into loins) and trabucado orders.
INSERT INTO P_Plantillas (Plantilla, Nombre) VALUES ('Despiece', 'Despiece de media canal')
INSERT INTO P_PlantillaFases (Plantilla, Fase, Nombre, Orden) VALUES ('Despiece', '1', 'Despiece', 1)
INSERT INTO P_PlantillaMp (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden) VALUES ('Despiece', '1', 1, 'CANAL', 'Media canal de cerdo', 1, 42.5, 1)
INSERT INTO P_PlantillaPt (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden, ArtGenMP) VALUES ('Despiece', '1', 1, 'LOMO', 'Lomo de cerdo', 1, 6, 1, 'CANAL')
INSERT INTO P_Plantillas (Plantilla, Nombre) VALUES ('Trabucado', 'Trabucado de lomo')
INSERT INTO P_PlantillaFases (Plantilla, Fase, Nombre, Orden) VALUES ('Trabucado', '1', 'Trabucado', 1)
INSERT INTO P_PlantillaMp (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden) VALUES ('Trabucado', '1', 1, 'LOMO', 'Lomo de cerdo', 1, 6, 1)
INSERT INTO P_PlantillaPt (Plantilla, Fase, Linea, ArtGen, Nombre, Unidades, Peso_kg, Orden, ArtGenMP) VALUES ('Trabucado', '1', 1, 'LOMO', 'Lomo adobado', 1, 6, 1, 'LOMO')

INSERT INTO P_OrdenProd (OrdenProd, Nombre, Plantilla, TipoOrden, Fecha, ZonaProd, TurnoProd, Proceso, Estado)
    VALUES ('OPC-0000001', 'Corte de hoy', 'Corte', 'Corte', CAST(GETDATE() AS DATE), 'SALA1', 'M', 'CYE', 'OT_Generadas')
INSERT INTO P_OrdenTrabajo (OrdenTrabajo, Nombre, Estado, CodArticulo, Fecha, LineaProduccion, Orden, OrdenProd)
    VALUES ('OT-0000001', 'Lomo fileteado 500 g', 'Activa', '1001', CAST(GETDATE() AS DATE), 'C21', 1, 'OPC-0000001')
INSERT INTO P_OrdenTrabajo (OrdenTrabajo, Nombre, Estado, CodArticulo, Fecha, LineaProduccion, Orden, OrdenProd)
    VALUES ('OT-0000002', 'Panceta en tiras 400 g', 'Secuenciada', '1002', CAST(GETDATE() AS DATE), 'C22', 1, 'OPC-0000001')
INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Origen, ArtGen, Nombre, CodArticulo, Familia, Unidades, Cajas, Pales, Peso_kg,
                           UnidadesProd, CajasProd, Orden, CodPedido, LineaPedido, FechaEntrega, TipoCliente, Cliente, Centro, OrdenTrabajo, Linea_OT,
                           LineaProduccion, Recursos, Personas, kg_Minuto, FechaPrevista, Estado)
    VALUES ('OPC-0000001', 'Corte', '1', 1, 1, 'Pedido', 'LOMO', 'Lomo fileteado 500 g', '1001', 'LOMO', 480, 60, 1, 240, 240, 30, 1, 'PV-0001', 1,
            CAST(GETDATE() AS DATE), 'C', '00909', '01', 'OT-0000001', 1, 'C21', 'R4', 4, 12, CAST(CAST(GETDATE() AS DATE) AS DATETIME) + 0.25, 'OT_EnProduccion')
INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Origen, ArtGen, Nombre, CodArticulo, Familia, Unidades, Cajas, Pales, Peso_kg,
                           UnidadesProd, CajasProd, Orden, CodPedido, LineaPedido, FechaEntrega, TipoCliente, Cliente, Centro, OrdenTrabajo, Linea_OT,
                           LineaProduccion, Recursos, Personas, kg_Minuto, FechaPrevista, Estado)
    VALUES ('OPC-0000001', 'Corte', '1', 2, 1, 'Pedido', 'LOMO', 'Panceta en tiras 400 g', '1002', 'PANC', 600, 60, 1, 240, 0, 0, 2, 'PV-0002', 1,
            CAST(GETDATE() AS DATE), 'C', '00909', '02', 'OT-0000002', 1, 'C22', 'R3', 3, 10, CAST(CAST(GETDATE() AS DATE) AS DATETIME) + 0.375, 'OT_GENERADA')

INSERT INTO P_LotesTipos (TipoLote, Nombre) VALUES ('CYE', 'Lote de corte y envasado')
INSERT INTO P_Lotes (Lote, TipoLote, Fecha, Testigo, CodArtFinal, PaisOri, PaisCri, PaisMat, OrdenProd, OrdenTrabajo, ZonaProd, LineaProduccion, TurnoProd, Halal)
    VALUES ('L21001', 'CYE', CAST(GETDATE() AS DATE), 'T1', '1001', 'ES', 'ES', 'ES', 'OPC-0000001', 'OT-0000001', 'SALA1', 'C21', 'M', 0)
INSERT INTO P_LotesEncolados (Encolado, Nombre, IdLote, LineaProdFinal, PVP, FechaEnvasado, CodArticulo)
    VALUES ('E21001', 'Lote L21001 a la etiquetadora', 1, 'C21', 5.95, CAST(GETDATE() AS DATE), '1001')

-- Packing and automatic palletising: line 21 packs by hand or with its robot palletiser (number 1), its labeller polls
-- the folder ArchivoDatos (stubs/BizerbaLabeller), the lot queued to it today, boxes packed with that lot, the towers'
-- box reader (a PLC of kind S7), the customer's prices.
UPDATE ParametrosConfiguracion SET Valor='1' WHERE Parametro='PaletizadoAutomatico'
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('RobotLimiteCajasP', '80')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('PlcCajasPuntoID', 'S7')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('PaletAutIniEncajado', '1')
UPDATE P_LineasProduccion SET LineaRobotPaletizado=1 WHERE LineaProduccion='C21'
UPDATE P_Maquinas SET ArchivoDatos='.data/quatavan/bizerba' WHERE Maquina='ET21'
UPDATE P_Lotes SET Testigo='TL21001' WHERE Lote='L21001'
UPDATE ARTICULOS SET COD_EAN='8436020010019' WHERE COD_ARTICULO='1001'
UPDATE ARTICULOS SET COD_EAN='8436020010026' WHERE COD_ARTICULO='1002'
UPDATE P_LotesEncolados SET Nombre='L21001', FechaEnvio=GETDATE(), FechaCrea=GETDATE() WHERE Encolado='E21001'
INSERT INTO P_EncajadoIdCaja (IdCaja, IdEncolado, FechaEncajado) VALUES ('72100001', 1, GETDATE())
INSERT INTO P_EncajadoIdCaja (IdCaja, IdEncolado, FechaEncajado) VALUES ('72100002', 1, GETDATE())
INSERT INTO TB_TARIFAS_CLIENTE (TipoCliente, Cliente, Tarifa) VALUES ('C', '00909', 'NORTE')
INSERT INTO TB_TARIFAS (Tarifa, COD_ARTICULO, Precio) VALUES ('NORTE', '1001', 5.95)
INSERT INTO TB_TARIFAS (Tarifa, COD_ARTICULO, Precio) VALUES ('NORTE', '1002', 3.49)

INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2, FECHA_PROD, FechaEnvasado,
                            DESTINO, OpOrigen, OtOrigen, LineaProduccion, COD_PEDIDO_VENTA, LIN_PEDIDO, COD_CLIENTE, COD_UBICACION, TipoRegistro, ESTADO)
    VALUES ('0000000000001', '384360200000000018', '1001', 152.5, 32.5, 30, 30, 240, 1, 'L21001', GETDATE(), CAST(GETDATE() AS DATE),
            'Almacen', 'OPC-0000001', 'OT-0000001', 'C21', 'PV-0001', 1, '00909', 'PT01', 'ProductoTerminado', 'Correcto')
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2, FECHA_PROD, FECHA_ENTRADA,
                            DESTINO, OpDestino, OtDestino, LineaProdDestino, COD_UBICACION, TipoRegistro, ESTADO)
    VALUES ('0000000000002', '384360200000000025', '9001', 620, 20, 1, 1, 100, 1, 'LM0101', GETDATE() - 2, GETDATE(),
            'Transformacion', 'OPC-0000001', 'OT-0000001', 'C21', 'MP01', 'MateriaPrima', 'Correcto')

-- Seed of the planning windows: the articles' default lines, countries, a supplier of carcasses, a customer order of
-- today still to plan (its line in the pending order PTE-yyMMdd) and a line planned by hand for tomorrow, a tube, a
-- cutting formula and raw material in stock for the hand-planned article.
UPDATE ARTICULOS SET LINEA_PR = 'C21', LINEAS_PR = 'C21;C22', ArtDefecto = 1 WHERE COD_ARTICULO = '1001'
UPDATE ARTICULOS SET LINEA_PR = 'C22', LINEAS_PR = 'C22' WHERE COD_ARTICULO = '1002'
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, PESO_MEDIO, TipoAnimal) VALUES ('9100', 'Canal de cerdo', 'LOMO', 'MP', 'CANAL', 85, 'CERDO')
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, PESO_MEDIO, TipoAnimal) VALUES ('9101', 'Canal de cerdo clase E', 'LOMO', 'MP', 'CANAL', 88, 'CERDO')
INSERT INTO P_ArtGenerico (ArtGen, Nombre) VALUES ('CANAL', 'Canal')
INSERT INTO TB_PAISES (CODIGO, NOMBRE, Pais, PaisOrigen, PaisCrianza, PaisMatanza) VALUES ('ES', 'España', 'ESP', 1, 1, 1)
INSERT INTO TB_PAISES (CODIGO, NOMBRE, Pais, PaisOrigen, PaisCrianza, PaisMatanza) VALUES ('FR', 'Francia', 'FRA', 1, 1, 0)
INSERT INTO TB_TERCEROS (COD_TERCERO, TIPO_TERCERO, NOMBRE, COD_TIPO_P) VALUES ('501', 'P', 'Granja La Vega', 'GAN')
INSERT INTO TB_PEDIDOS (COD_PEDIDO, TIPO_TERCERO, COD_TERCERO, NOMBRE_TERCERO, COD_CENTRO, NOMBRE_CENTRO, FECHA_PEDIDO, FECHA_ENTREGA)
    VALUES ('PV-0003', 'C', '00909', 'Supermercados del Norte', '01', 'Plataforma Norte', CAST(GETDATE() AS DATE), CAST(GETDATE() AS DATE))
INSERT INTO TB_ELEM_PEDIDO (COD_PEDIDO, SIGES_NMLINEA, COD_ARTICULO, CONCEPTO, UDS, PESO) VALUES ('PV-0003', 1, '1002', 'Panceta en tiras 400 g', 300, 120)
-- The orders' lines are of fresh product (F), the state FormPlantilla's list of orders shows first.
UPDATE TB_ELEM_PEDIDO SET ESTADO='F'
INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Origen, ArtGen, Nombre, CodArticulo, Familia, Unidades, Cajas, Pales, Peso_kg,
                           UdPedido, CajasPedido, PalesPedido, kgPedido, Orden, Destino, CodPedido, LineaPedido, FechaEntrega, TipoCliente, Cliente, Centro, Estado)
    VALUES ('PTE-' + FORMAT(GETDATE(), 'yyMMdd'), 'Corte', '1', 1, 1, 'Pedido', 'LOMO', 'Panceta en tiras 400 g', '1002', 'PANC', 300, 30, 0.5, 120,
            300, 30, 0.5, 120, 1, 'Expedicion', 'PV-0003', 1, CAST(GETDATE() AS DATE), 'C', '00909', '01', 'Pendiente')
INSERT INTO P_RecursosTiempos (Recursos, CodArticulo, Nombre, kg_Minuto, Personas, Optimo, Orden) VALUES ('R5', '1002', '5 personas', 15, 5, 0, 2)
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, TIPO_CAJA, TIPO_PALET, UDS_CAJA, CAJAS_PALET, PESO_MEDIO, UTIL_CORTE, LINEA_PR)
    VALUES ('1003', 'Lomo adobado 300 g', 'LOMO', 'CYE', 'LOMO', 'CJ40', 'EUR', 10, 60, 0.3, 0.8, 'C21')
INSERT INTO P_OrdenProdPt (OrdenProd, Plantilla, Fase, Linea, Detalle, Origen, ArtGen, Nombre, CodArticulo, Familia, Unidades, Cajas, Peso_kg, Orden,
                           FechaEntrega, TipoCliente, Cliente, Centro, Estado)
    VALUES ('PTE-' + FORMAT(GETDATE() + 1, 'yyMMdd'), 'Corte', '1', 1, 1, 'Manual', 'LOMO', 'Lomo adobado 300 g', '1003', 'LOMO', 400, 40, 120, 1,
            CAST(GETDATE() + 1 AS DATE), 'C', '00909', '02', 'Pendiente')
INSERT INTO P_Tubos (Tubo, IdTubo, Nombre, CodArticulo) VALUES ('T1', 1, 'Tubo de maduración 1', '1002')
INSERT INTO MRP_Formulas (Formula, Version, TipoFormula, Estado, CodArticulo) VALUES ('F1002', 1, 'CORTE\ENVASA', 'Vigente', '1002')
INSERT INTO MRP_FormulasLin (Formula, Version, TipoFormula, TipoLinea, CodArticulo, Cantidad_OUT) VALUES ('F1002', 1, 'CORTE\ENVASA', 'IN', '9001', 80)
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, CodArticuloFinal, PESO_BRUTO, TARA, NetoDestino, NUM_BULTOS, NumCajas, NumUnidades, NumPalets,
                            LoteOrigen, FECHA_MATANZA, FECHA_ENTRADA, FechaRec, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, UtilidadDesde, UtilidadHasta, FechaPrevista)
    VALUES ('0000000000003', '384360200000000032', '9001', '1003', 120, 20, 100, 1, 1, 16, 1, 'LS0001', GETDATE() - 3, GETDATE() - 1, GETDATE() - 1,
            'Almacen', 'MP01', 'MateriaPrima', 'Correcto', CAST(GETDATE() - 1 AS DATE), CAST(GETDATE() + 10 AS DATE), CAST(GETDATE() + 1 AS DATE))

-- Transformation entry and pallet weighing: the staff who lead the lines, raw material in the store (one pallet of one
-- element, one of two, one of a blocked lot), the formulas and the restriction of what may enter, the criterion that
-- changes a line's lot, a waste article, the labels, the counters of IDs and SSCCs past the seed's, and the stand-in of
-- the external label program.
INSERT INTO Personal (COD_Personal, Nombre, CH_DESHUESADOR) VALUES ('M01', 'Ana Ruiz', 1)
INSERT INTO Personal (COD_Personal, Nombre, CH_DESHUESADOR) VALUES ('M02', 'Luis Gil', 1)
UPDATE ARTICULOS SET TipoEscPT='PRINCIPAL', Dias_Caducidad_Fresco=12 WHERE COD_ARTICULO IN ('1001', '1002')
INSERT INTO ARTICULOS (COD_ARTICULO, NOMBRE, FAMILIA, Clase, ArtGen, UDS_CAJA, PESO_MEDIO, TipoEscPT) VALUES ('9901', 'Recortes de lomo (merma)', 'LOMO', 'MP', 'LOMO', 1, 1, 'MERMA')
INSERT INTO TB_ART_TIPOS_ESCANDALLO (TipoEsc, Principal) VALUES ('PRINCIPAL', 1)
INSERT INTO TB_ART_TIPOS_ESCANDALLO (TipoEsc, Principal) VALUES ('MERMA', 0)
UPDATE P_Lotes SET LoteDes='LD0101' WHERE Lote='L21001'
UPDATE TB_PEDIDOS SET SIGES_CDDELEGA='01'
UPDATE ELEM_RECEPCION SET CodArticuloFinal='1001', Lote2Destino='L21001' WHERE ID='0000000000002'
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2Origen, FECHA_PROD, FECHA_CAD, FECHA_MATANZA,
                            PAIS_ORIGEN, PAIS_CRIANZA, PAIS_SACRIFICIO, PAIS_DESPIECE, NRS_MATADERO, NRS_DESPIECE, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, FECHACREA)
    VALUES ('0000000000011', '384360200000000035', '9001', 25.4, 1.2, 1, 1, 1, 0, 'LD0101', GETDATE() - 1, GETDATE() + 6, GETDATE() - 3,
            'ES', 'ES', 'ES', 'ES', '10.20735/V', '10.20735/V', 'Almacen', 'MP01', 'MateriaPrima', 'Correcto', GETDATE() - 1)
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2Origen, FECHA_PROD, FECHA_CAD, FECHA_MATANZA,
                            PAIS_ORIGEN, PAIS_CRIANZA, PAIS_SACRIFICIO, PAIS_DESPIECE, NRS_MATADERO, NRS_DESPIECE, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, FECHACREA)
    VALUES ('0000000000012', '384360200000000042', '9001', 24.8, 1.2, 1, 1, 1, 0, 'LD0102', GETDATE() - 1, GETDATE() + 6, GETDATE() - 3,
            'ES', 'ES', 'ES', 'ES', '10.20735/V', '10.20735/V', 'Almacen', 'MP01', 'MateriaPrima', 'Correcto', GETDATE() - 1)
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2Origen, FECHA_PROD, FECHA_CAD, FECHA_MATANZA,
                            PAIS_ORIGEN, PAIS_CRIANZA, PAIS_SACRIFICIO, PAIS_DESPIECE, NRS_MATADERO, NRS_DESPIECE, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, FECHACREA)
    VALUES ('0000000000013', '384360200000000042', '9001', 26.1, 1.2, 1, 1, 1, 0, 'LD0102', GETDATE() - 1, GETDATE() + 6, GETDATE() - 3,
            'ES', 'ES', 'ES', 'ES', '10.20735/V', '10.20735/V', 'Almacen', 'MP01', 'MateriaPrima', 'Correcto', GETDATE() - 1)
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, NumCajas, NumUnidades, NumPalets, Lote2Origen, FECHA_PROD, FECHA_CAD, FECHA_MATANZA,
                            PAIS_ORIGEN, PAIS_CRIANZA, PAIS_SACRIFICIO, PAIS_DESPIECE, NRS_MATADERO, NRS_DESPIECE, DESTINO, COD_UBICACION, TipoRegistro, ESTADO, FECHACREA)
    VALUES ('0000000000014', '384360200000000059', '9001', 25.0, 1.2, 1, 1, 1, 0, 'LD0666', GETDATE() - 1, GETDATE() + 6, GETDATE() - 3,
            'ES', 'ES', 'ES', 'ES', '10.20735/V', '10.20735/V', 'Almacen', 'MP01', 'MateriaPrima', 'Correcto', GETDATE() - 1)
INSERT INTO LotesBloqueados (Lote, Motivo, UsuBloqueo, FechaBloqueo) VALUES ('LD0666', 'Pendiente de análisis', 'CALIDAD', GETDATE() - 1)
INSERT INTO MRP_Formulas (Formula, Version, TipoFormula, Estado, CodArticulo, Cantidad) VALUES ('1001', 1, 'CORTE\ENVASA', 'Activa', '1001', 100)
INSERT INTO MRP_FormulasLin (Formula, Version, TipoFormula, TipoLinea, CodArticulo, Cantidad_OUT) VALUES ('1001', 1, 'CORTE\ENVASA', 'IN', '9001', 0)
INSERT INTO MRP_FormulasLin (Formula, Version, TipoFormula, TipoLinea, CodArticulo, Cantidad_OUT) VALUES ('1001', 1, 'CORTE\ENVASA', 'OUT', '1001', 85)
INSERT INTO MRP_Formulas (Formula, Version, TipoFormula, Estado, CodArticulo, Cantidad) VALUES ('1002', 1, 'CORTE\ENVASA', 'Activa', '1002', 100)
INSERT INTO MRP_FormulasLin (Formula, Version, TipoFormula, TipoLinea, CodArticulo, Cantidad_OUT) VALUES ('1002', 1, 'CORTE\ENVASA', 'IN', '9001', 0)
INSERT INTO MRP_FormulasLin (Formula, Version, TipoFormula, TipoLinea, CodArticulo, Cantidad_OUT) VALUES ('1002', 1, 'CORTE\ENVASA', 'OUT', '1002', 80)
INSERT INTO P_Restricciones (Tipo, Nombre, Condicion) VALUES ('CYE_ET', 'La fórmula de la PLU lleva la materia prima',
    'EXISTS (SELECT 1 FROM MRP_Formulas F JOIN MRP_FormulasLin L ON L.Formula=F.Formula AND L.Version=F.Version WHERE F.CodArticulo={PLU} AND L.TipoLinea=''IN'' AND L.CodArticulo={CodArticuloMP})')
INSERT INTO P_LotesCriterios (Criterio, Nombre, CamposIguales, CondicionCambiarLote)
    VALUES ('DESPIECE', 'Mismo despiece y orígenes', 'LoteDes,PaisOri,PaisCri,PaisMat', 'CAST(Fecha AS DATE)<CAST(GETDATE() AS DATE)')
INSERT INTO P_Etiquetas (Etiqueta, Nombre, Plantilla) VALUES ('ZEBRA', 'Palet (Zebra)',
    '^XA^CI28^CF0,40^FO30,30^FD{NombreArticulo}^FS^CF0,28^FO30,85^FDArt: {COD_ARTICULO}  Lote: {Lote2}^FS^FO30,120^FDCajas: {NumCajas}  Uds: {NumUnidades}^FS^FO30,155^FDNeto: {PesoNeto} kg  Bruto: {PESO_BRUTO} kg^FS^FO30,190^FDEnvasado: {FechaEnvasado}  Cad: {FECHA_CAD}^FS^FO30,225^FDPedido: {COD_PEDIDO_VENTA}  Cliente: {COD_CLIENTE}^FS^FO30,270^BY3^BCN,110,Y,N,N^FD>;>800{COD_PALET}^FS^XZ')
INSERT INTO P_Etiquetas (Etiqueta, Nombre, Plantilla) VALUES ('Elemento', 'Elemento (Zebra)',
    '^XA^CI28^CF0,36^FO30,30^FD{NombreArticulo}^FS^CF0,26^FO30,80^FDID: {ID}  Lote: {Lote2Origen}^FS^FO30,115^FDNeto: {PesoNeto} kg^FS^FO30,150^FDProd: {FECHA_PROD}  Cad: {FECHA_CAD}^FS^FO30,195^BY2^BCN,90,Y,N,N^FD{ID}^FS^XZ')
INSERT INTO Contadores (Tipo, Clave, Numero) VALUES ('Elementos', 'ID', 14)
INSERT INTO Contadores (Tipo, Clave, Numero) VALUES ('SSCC', '843602', 5)
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CmdEtiPalet', 'stubs/StrTrazabilidad/StrTrazabilidad.sh')

-- Wrapping line and decision points: when a pallet was wrapped, line 21's PLC and scale among its machines (pinged by
-- address), the seeded pallet of the order counted in the production report, a full pallet (two elements) packed today on line 21
-- waiting to be wrapped and its wrapping label (Datamax), the conveyor's decision points with the PLC's destinations
-- by final destination, and a tower of two boxes bound for the automatic warehouse.
ALTER TABLE ELEM_RECEPCION ADD FechaEnfardado DATETIME
INSERT INTO P_TiposMaquinas (TipoMaquina, Nombre) VALUES ('PLC', 'Autómata')
INSERT INTO P_TiposMaquinas (TipoMaquina, Nombre) VALUES ('Bascula', 'Báscula')
UPDATE P_Maquinas SET Orden=1, Marca='Zebra', Modelo='ZT230' WHERE Maquina='ET21'
INSERT INTO P_Maquinas (Maquina, Nombre, TipoMaquina, LineaProduccion, IP, Orden, Marca, Modelo) VALUES ('PLC21', 'Autómata de la enfardadora', 'PLC', 'C21', '127.0.0.1', 2, 'Siemens', 'S7-1500')
INSERT INTO P_Maquinas (Maquina, Nombre, TipoMaquina, LineaProduccion, IP, Orden, Marca, Modelo) VALUES ('BAS21', 'Báscula de la enfardadora', 'Bascula', 'C21', '127.0.0.1', 3, 'Bizerba', 'ST')
UPDATE ELEM_RECEPCION SET ParteOrigen='OPC-0000001', ParteDestino='OT-0000001', CONT_ET=240 WHERE ID='0000000000001'
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, CONT_ET, NumCajas, NumUnidades, NumPalets, Lote2, LoteOrigen, FECHA_PROD, FechaEnvasado,
                            FECHA_CAD, DESTINO, OpOrigen, LineaProduccion, COD_PEDIDO_VENTA, LIN_PEDIDO, COD_CLIENTE, COD_UBICACION, TipoRegistro, ESTADO)
    VALUES ('0000000000009', '82190001021', '1001', 190, 30, 40, 320, 40, 320, 1, 'L21001', 'L21001', GETDATE(), CAST(GETDATE() AS DATE),
            CAST(GETDATE() + 12 AS DATE), 'Almacen', 'OPC-0000001', 'C21', 'PV-0001', 1, '00909', 'PT01', 'ProductoTerminado', 'Correcto')
INSERT INTO ELEM_RECEPCION (ID, COD_PALET, COD_ARTICULO, PESO_BRUTO, TARA, NUM_BULTOS, CONT_ET, NumCajas, NumUnidades, NumPalets, Lote2, LoteOrigen, FECHA_PROD, FechaEnvasado,
                            FECHA_CAD, DESTINO, OpOrigen, LineaProduccion, COD_PEDIDO_VENTA, LIN_PEDIDO, COD_CLIENTE, COD_UBICACION, TipoRegistro, ESTADO)
    VALUES ('0000000000010', '82190001021', '1001', 95.5, 15.5, 20, 160, 20, 160, 0, 'L21001', 'L21001', GETDATE(), CAST(GETDATE() AS DATE),
            CAST(GETDATE() + 12 AS DATE), 'Almacen', 'OPC-0000001', 'C21', 'PV-0001', 1, '00909', 'PT01', 'ProductoTerminado', 'Correcto')
INSERT INTO P_Etiquetas (Etiqueta, Nombre, Plantilla) VALUES ('DATAMAX', 'Palet enfardado (Datamax)',
    CHAR(2) + 'L' + CHAR(13) + 'D11' + CHAR(13) + '1911A1800300020{NombreArticulo}' + CHAR(13) + '1911A1200700020Art: {COD_ARTICULO}  Lote: {Lote2}  Cajas: {NumCajas}' + CHAR(13) +
    '1911A1201000020Bruto: {PESO_BRUTO} kg  Neto: {PesoNeto} kg' + CHAR(13) + '1911A1201300020Pedido: {COD_PEDIDO_VENTA}  Cliente: {COD_CLIENTE}' + CHAR(13) +
    '1e6210001700020{COD_PALET}' + CHAR(13) + 'E' + CHAR(13))
INSERT INTO P_PuntosDecision (CodPunto, Nombre, DestinoPlcDefecto) VALUES ('1', 'Desvío a paletizado', 1)
INSERT INTO P_PuntosDecision (CodPunto, Nombre, DestinoPlcDefecto) VALUES ('2', 'Desvío a expediciones', 1)
INSERT INTO P_PuntosDecision (CodPunto, Nombre, DestinoPlcDefecto) VALUES ('3', 'Encarrilamiento', 2)
INSERT INTO P_PuntosDecision (CodPunto, Nombre, DestinoPlcDefecto) VALUES ('4', 'Salida al almacén automático', 1)
INSERT INTO P_PuntosDecisionLin (CodPunto, DestinoFinal, DestinoPlc, Descripcion) VALUES ('1', 'MECALUX', 3, 'Al almacén automático')
INSERT INTO P_PuntosDecisionLin (CodPunto, DestinoFinal, DestinoPlc, Descripcion) VALUES ('1', 'EXPEDICION', 2, 'A expediciones')
INSERT INTO P_InventarioCajas (IdCaja, TipoCaja, IdTorre, PosTorre, CajasTorre, IdElemento, FechaAsignacion, Usos, DestinoFinal)
    VALUES ('CJ000101', 'CJ40', 'T0001', 1, 2, '0000000000001', GETDATE(), 1, 'MECALUX')
INSERT INTO P_InventarioCajas (IdCaja, TipoCaja, IdTorre, PosTorre, CajasTorre, IdElemento, FechaAsignacion, Usos, DestinoFinal)
    VALUES ('CJ000102', 'CJ40', 'T0001', 2, 2, '0000000000001', GETDATE(), 1, 'MECALUX')

-- A hand line of the wrapping line's "Crear nuevo palet" (lines 05, 06, 11-18) with its label printer, line 21's second
-- printer (the manual label at the end of the wrapping line) and the copies of that label.
INSERT INTO P_LineasProduccion (LineaProduccion, Nombre, ZonaProd, Orden, LineaRobotPaletizado) VALUES ('C12', 'Línea 12 (manual)', 'SALA1', 3, 0)
INSERT INTO P_Maquinas (Maquina, Nombre, TipoMaquina, LineaProduccion, IP, Orden, Marca, Modelo) VALUES ('ET12', 'Etiquetadora línea 12', 'Etiquetadora', 'C12', '127.0.0.1', 1, 'Zebra', 'ZT230')
INSERT INTO P_Maquinas (Maquina, Nombre, TipoMaquina, LineaProduccion, IP, Orden, Marca, Modelo) VALUES ('ET21B', 'Etiquetadora final de línea 21', 'Etiquetadora', 'C21', '127.0.0.1', 4, 'Zebra', 'ZT230')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('EtiEnfardado2_Copias', '2')
-- The days of ageing (from slaughter) and of vacuum (from packing) within which raw material is used, when its PLU's
-- formula gives none.
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_DiasMadMin', '2')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_DiasMadMax', '20')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_DiasVacioMin', '1')
INSERT INTO ParametrosConfiguracion (Parametro, Valor) VALUES ('CYE_DiasVacioMax', '21')
