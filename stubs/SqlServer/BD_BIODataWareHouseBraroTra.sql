-- BD_BIODataWareHouseBraroTra: the data warehouse behind Modulo.conectionAGROBI
-- (FrmSolicitudFruta, FrmDetalleSolicitudfruta, FrmSeleccionarSemana). Only what the
-- program uses, its two procedures and the week periods it lists. The loader creates
-- the database named like this file.

CREATE TABLE dbo.Dim_Periodos (
    Id_Periodo int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Inicio date NOT NULL,
    Fecha_Fin date NOT NULL,
    Semana int NOT NULL,
    Semana_Agro int NOT NULL,
    Fecha_Inicio2 date NOT NULL,
    Fecha_Fin2 date NOT NULL,
    SemanaLD int NOT NULL
)
GO

CREATE TABLE dbo.Dim_Fecha (
    Id_Tiempo int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha date NOT NULL,
    Año int NOT NULL,
    Mes int NOT NULL,
    Dia int NOT NULL,
    Semana int NOT NULL,
    Semana_Agro int NOT NULL,
    Numero_DIa_Semana int NOT NULL,
    Numero_DIa_Mes int NOT NULL,
    Nombre_DIa_Semana_ESP varchar(20) NULL,
    Nombre_DIa_Semana_ENG varchar(20) NULL,
    Nombre_Mes_Semana_ESP varchar(20) NULL,
    Nombre_Mes_Semana_ENG varchar(20) NULL,
    Fecha_carga date NULL,
    SemanaLD int NOT NULL
)
GO

CREATE TABLE dbo.Fact_ProyeccionFruta (
    Id_FactProyeccionFruta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Tiempo int NOT NULL,
    Planeado decimal(18,2) NOT NULL DEFAULT 0,
    Entregado decimal(18,2) NOT NULL DEFAULT 0,
    Cumplimiento decimal(18,4) NOT NULL DEFAULT 0,
    TipoFruta varchar(30) NULL,
    Precio decimal(18,2) NOT NULL DEFAULT 0,
    Estatus varchar(20) NOT NULL,
    PrecioMIN decimal(18,2) NOT NULL DEFAULT 0,
    PrecioMAX decimal(18,2) NOT NULL DEFAULT 0,
    FechaEntrega date NULL,
    Observaciones varchar(200) NULL,
    Verificado int NOT NULL DEFAULT 0,
    Planeado_Canica decimal(18,2) NOT NULL DEFAULT 0,
    Entregado_Canica decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Dim_DetalleProyeccionfruta (
    Id_DetalleProyeccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_FactProyeccion int NOT NULL,
    TipoFruta varchar(30) NOT NULL,
    Precio decimal(18,2) NOT NULL DEFAULT 0,
    Toneladas decimal(18,4) NOT NULL DEFAULT 0,
    Id_Estado int NOT NULL
)
GO

-- FrmDetalleSolicitudfruta adds a delivery line to one day's fact row; the day's
-- delivered tons (CANICA apart) and its compliance are recomputed from the lines.
-- Returns one row (Resultado: 1 done, 0 refused; Mensaje).
CREATE PROCEDURE dbo.Fact_InsertDetalleProyeccion
    @idProyeccion int,
    @precio decimal(18,2),
    @toneladas decimal(18,4),
    @tipoFruta varchar(30),
    @idEstado int
AS
BEGIN
    SET NOCOUNT ON
    IF EXISTS (SELECT Id_FactProyeccionFruta FROM dbo.Fact_ProyeccionFruta WHERE Id_FactProyeccionFruta = @idProyeccion)
    BEGIN
        INSERT INTO dbo.Dim_DetalleProyeccionfruta (Id_FactProyeccion, TipoFruta, Precio, Toneladas, Id_Estado)
        VALUES (@idProyeccion, @tipoFruta, @precio, @toneladas, @idEstado)

        UPDATE dbo.Fact_ProyeccionFruta
        SET Entregado = ISNULL((SELECT SUM(D.Toneladas) FROM dbo.Dim_DetalleProyeccionfruta D
                                WHERE D.Id_FactProyeccion = @idProyeccion AND D.TipoFruta <> 'CANICA'), 0),
            Entregado_Canica = ISNULL((SELECT SUM(D.Toneladas) FROM dbo.Dim_DetalleProyeccionfruta D
                                       WHERE D.Id_FactProyeccion = @idProyeccion AND D.TipoFruta = 'CANICA'), 0)
        WHERE Id_FactProyeccionFruta = @idProyeccion

        UPDATE dbo.Fact_ProyeccionFruta
        SET Cumplimiento = CASE WHEN Planeado <> 0 AND Planeado_Canica = 0 THEN Entregado / Planeado
                                WHEN Planeado = 0 AND Planeado_Canica <> 0 THEN Entregado_Canica / Planeado_Canica
                                WHEN Planeado <> 0 AND Planeado_Canica <> 0 THEN (Entregado / Planeado + Entregado_Canica / Planeado_Canica) / 2
                                ELSE 0 END
        WHERE Id_FactProyeccionFruta = @idProyeccion

        SELECT 1 AS Resultado, 'Registro agregado' AS Mensaje
    END
    ELSE
        SELECT 0 AS Resultado, 'No existe la proyeccion del dia' AS Mensaje
END
GO

-- FrmDetalleSolicitudfruta removes a delivery line; the day's totals are recomputed.
CREATE PROCEDURE dbo.Fact_DeleteDetalleProyeccion
    @idDetalle int
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @idProyeccion int
    SELECT @idProyeccion = Id_FactProyeccion FROM dbo.Dim_DetalleProyeccionfruta WHERE Id_DetalleProyeccion = @idDetalle
    IF @idProyeccion IS NULL
        SELECT 0 AS Resultado, 'No existe el registro' AS Mensaje
    ELSE
    BEGIN
        DELETE FROM dbo.Dim_DetalleProyeccionfruta WHERE Id_DetalleProyeccion = @idDetalle

        UPDATE dbo.Fact_ProyeccionFruta
        SET Entregado = ISNULL((SELECT SUM(D.Toneladas) FROM dbo.Dim_DetalleProyeccionfruta D
                                WHERE D.Id_FactProyeccion = @idProyeccion AND D.TipoFruta <> 'CANICA'), 0),
            Entregado_Canica = ISNULL((SELECT SUM(D.Toneladas) FROM dbo.Dim_DetalleProyeccionfruta D
                                       WHERE D.Id_FactProyeccion = @idProyeccion AND D.TipoFruta = 'CANICA'), 0)
        WHERE Id_FactProyeccionFruta = @idProyeccion

        UPDATE dbo.Fact_ProyeccionFruta
        SET Cumplimiento = CASE WHEN Planeado <> 0 AND Planeado_Canica = 0 THEN Entregado / Planeado
                                WHEN Planeado = 0 AND Planeado_Canica <> 0 THEN Entregado_Canica / Planeado_Canica
                                WHEN Planeado <> 0 AND Planeado_Canica <> 0 THEN (Entregado / Planeado + Entregado_Canica / Planeado_Canica) / 2
                                ELSE 0 END
        WHERE Id_FactProyeccionFruta = @idProyeccion

        SELECT 1 AS Resultado, 'Registro eliminado' AS Mensaje
    END
END
GO

-- Seed: the weeks FrmSeleccionarSemana lists (2023 to 2028).
DECLARE @inicio date = '2023-01-02'
WHILE @inicio < '2029-01-01'
BEGIN
    INSERT INTO dbo.Dim_Periodos (Fecha_Inicio, Fecha_Fin, Semana, Semana_Agro, Fecha_Inicio2, Fecha_Fin2, SemanaLD)
    VALUES (@inicio, DATEADD(DAY, 6, @inicio), DATEPART(ISO_WEEK, @inicio), DATEPART(ISO_WEEK, @inicio), @inicio, DATEADD(DAY, 6, @inicio), DATEPART(ISO_WEEK, @inicio))
    SET @inicio = DATEADD(DAY, 7, @inicio)
END
GO
