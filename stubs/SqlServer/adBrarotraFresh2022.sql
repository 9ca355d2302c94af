-- adBrarotraFresh2022: the commercial (CONTPAQi) company database that GalbeRen reads
-- through Modulo.conectionCOMERCIAL (FrmListadoComprasExtraer, FrmPedidos). Only the
-- tables and columns the program uses. The loader creates the database named like this file.

CREATE TABLE dbo.admConceptos (
    CIDCONCEPTODOCUMENTO int NOT NULL PRIMARY KEY,
    CNOMBRECONCEPTO varchar(60) NOT NULL
)
GO

CREATE TABLE dbo.admDocumentos (
    CIDDOCUMENTO int NOT NULL PRIMARY KEY,
    CIDDOCUMENTODE int NOT NULL,
    CIDCONCEPTODOCUMENTO int NOT NULL,
    CSERIEDOCUMENTO varchar(11) NOT NULL DEFAULT '',
    CFOLIO float NOT NULL,
    CFECHA datetime NOT NULL,
    CRAZONSOCIAL varchar(60) NOT NULL DEFAULT '',
    CNETO float NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.admUnidadesMedidaPeso (
    CIDUNIDAD int NOT NULL PRIMARY KEY,
    CNOMBREUNIDAD varchar(60) NOT NULL
)
GO

CREATE TABLE dbo.admProductos (
    CIDPRODUCTO int NOT NULL PRIMARY KEY,
    CCODIGOPRODUCTO varchar(30) NOT NULL,
    CNOMBREPRODUCTO varchar(60) NOT NULL,
    CIDUNIDADBASE int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.admMovimientos (
    CIDMOVIMIENTO int NOT NULL PRIMARY KEY,
    CIDDOCUMENTO int NOT NULL,
    CIDPRODUCTO int NOT NULL,
    CUNIDADES float NOT NULL DEFAULT 0,
    CIDUNIDAD int NOT NULL DEFAULT 0,
    CPRECIO float NOT NULL DEFAULT 0,
    CNETO float NOT NULL DEFAULT 0,
    CIMPUESTO1 float NOT NULL DEFAULT 0,
    CTOTAL float NOT NULL DEFAULT 0,
    CTEXTOEXTRA1 varchar(50) NOT NULL DEFAULT '',
    CTEXTOEXTRA2 varchar(50) NOT NULL DEFAULT '',
    CFECHAEXTRA datetime NULL
)
GO

CREATE TABLE dbo.admCostosHistoricos (
    CIDCOSTOH int NOT NULL PRIMARY KEY,
    CIDPRODUCTO int NOT NULL,
    CFECHACOSTOH datetime NOT NULL,
    CULTIMOCOSTOH float NOT NULL DEFAULT 0
)
GO
