-- BD_GalbeRen23: the GalbeRen program's own database (Modulo.conection and the
-- LINQ EnlaceDatos context). Tables, table types, stored procedures, then the seed
-- rows the program reads and never writes. The loader creates the database named
-- like this file and runs it batch by batch, split at GO.
-- Column order is the order the program's SELECT * readers and INSERTs expect.

-- Company, staff, visits and guard routes ------------------------------------

CREATE TABLE dbo.Registro (
    Id_Registro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Razon_Social nvarchar(50) NULL,
    RFC nvarchar(50) NULL,
    IMMEX nvarchar(50) NULL,
    Representante_Legal nvarchar(50) NULL,
    Calle nvarchar(50) NULL,
    Colonia nvarchar(50) NULL,
    CP nvarchar(50) NULL,
    Pais nvarchar(50) NULL,
    Ciudad nvarchar(50) NULL,
    Estado nvarchar(50) NULL,
    Clave_Activacion nvarchar(50) NULL,
    Telefono nvarchar(50) NULL
)
GO

CREATE TABLE dbo.Catalogo_Departamentos (
    Id_Departamento int NOT NULL PRIMARY KEY,
    Departamento nvarchar(50) NOT NULL,
    Personal_Encargado nvarchar(50) NULL,
    Id_TrabajadorRes int NULL,
    Tipo_Departamento nvarchar(50) NULL,
    Objetivo nvarchar(50) NULL,
    Calificacion float NULL,
    Nombre_Departamento nvarchar(50) NULL
)
GO

CREATE TABLE dbo.Catalogo_Trabajadores (
    Id_Trabajador int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre varchar(100) NOT NULL,
    Domicilio varchar(150) NULL,
    Colonia varchar(100) NULL,
    Ciudad varchar(100) NULL,
    Estado varchar(50) NULL,
    Telefono varchar(30) NULL,
    Id_Departamento int NOT NULL,
    Departamento varchar(50) NULL,
    Codigo varchar(30) NULL,
    RutaImg varchar(500) NULL,
    Sexo varchar(20) NULL,
    Apoyo varchar(30) NULL,
    Status varchar(20) NULL
)
GO

CREATE TABLE dbo.Checadas (
    id_acceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Trabajador int NOT NULL,
    Fecha date NOT NULL,
    Hora datetime NOT NULL,
    Status int NOT NULL
)
GO

CREATE TABLE dbo.Vig_AccesoTrabajador (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Trabajador int NOT NULL,
    Fecha date NOT NULL,
    Entrada time NULL,
    Salida time NULL,
    Entrada_D time NULL,
    Salida_D time NULL,
    Status int NOT NULL DEFAULT 0,
    Entrada3 time NULL,
    Salida3 time NULL
)
GO

CREATE TABLE dbo.Catalogo_Visitas (
    Id_VisitaFrecuente int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Empresa varchar(100) NULL,
    Nombre_Visitante varchar(100) NOT NULL,
    Telefono varchar(30) NULL,
    Identificacion varchar(50) NULL,
    No_Identificacion varchar(50) NULL,
    Observaciones varchar(200) NULL,
    Id_Trabajador int NOT NULL DEFAULT 0,
    Placas varchar(30) NULL
)
GO

CREATE TABLE dbo.Visitas_Empaque (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre varchar(100) NOT NULL,
    Empresa varchar(100) NULL,
    Telefono varchar(30) NULL,
    Fecha date NOT NULL,
    Hora time NULL,
    Motivo varchar(200) NULL,
    Entrada time NULL,
    Salida time NULL,
    Placas varchar(30) NULL,
    Gafete varchar(30) NULL,
    Id_Trabajador int NOT NULL DEFAULT 0,
    Identificacion varchar(100) NULL,
    Acompanantes int NOT NULL DEFAULT 0,
    Status int NOT NULL DEFAULT 0,
    Chofer varchar(100) NULL
)
GO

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

CREATE TABLE dbo.Rec_Rutas (
    Id_Ruta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Ruta varchar(100) NOT NULL
)
GO

CREATE TABLE dbo.Rec_PuntosControl (
    Id_PuntoControl int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Codigo varchar(30) NOT NULL,
    Nombre varchar(100) NOT NULL
)
GO

CREATE TABLE dbo.Rec_DetalleRutas (
    Id_DetalleRuta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Ruta int NOT NULL,
    Orden int NULL,
    Codigo varchar(30) NOT NULL,
    Hora_Inicio varchar(10) NULL,
    Id_PuntoControl int NULL,
    Hora_Fin varchar(10) NULL
)
GO

CREATE TABLE dbo.Catalogo_Estados (
    Id_Estado int NOT NULL PRIMARY KEY,
    Nombre_Estado varchar(50) NOT NULL
)
GO

-- Fixed assets (LINQ EnlaceDatos) ---------------------------------------------

CREATE TABLE dbo.Catalogo_ActivoF (
    Id_AFijo int NOT NULL PRIMARY KEY,
    Codigo nvarchar(50) NOT NULL,
    Fecha date NULL,
    Factura nvarchar(50) NOT NULL,
    Descripcion_Activo nvarchar(50) NULL,
    Modelo nvarchar(50) NULL,
    Serie nvarchar(50) NULL,
    Monto_Original float NULL,
    Id_Proveedor int NOT NULL,
    Id_Departamento int NULL,
    Id_Moneda int NULL,
    Responsable nvarchar(50) NOT NULL,
    RutaImg nvarchar(max) NULL,
    Id_Clasificacion int NULL
)
GO

CREATE TABLE dbo.Catalogo_ClasificacionActivos (
    Id_Clasificacion int NOT NULL PRIMARY KEY,
    Clasificacion nvarchar(max) NULL
)
GO

CREATE TABLE dbo.Catalogo_Monedass (
    Id_Moneda int NOT NULL PRIMARY KEY,
    Moneda nvarchar(50) NOT NULL,
    Pais nvarchar(50) NULL
)
GO

CREATE TABLE dbo.Catalogo_ProveedoresActivos (
    Id_ProveedorAct int NOT NULL PRIMARY KEY,
    Razon_Social nvarchar(50) NULL,
    Contacto nvarchar(50) NULL,
    RFC nvarchar(50) NULL,
    Domicilio nvarchar(50) NULL,
    Colonia nvarchar(50) NULL,
    Ciudad nvarchar(50) NULL,
    Estado nvarchar(50) NULL,
    Pais nvarchar(50) NULL,
    CP nvarchar(50) NULL,
    Telefono nvarchar(50) NULL,
    Correo nvarchar(50) NULL,
    Nombre_Proveedor nvarchar(50) NULL
)
GO

CREATE TABLE dbo.Folios_Catalogos (
    Id_Folio int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_ActivoF int NULL
)
GO

-- Counters: one row, updated without WHERE -------------------------------------

CREATE TABLE dbo.Folios (
    Id_Folio int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Entradas int NOT NULL DEFAULT 0,
    Folio_Pedidos int NOT NULL DEFAULT 0,
    Folio_Manifiesto int NOT NULL DEFAULT 0,
    Folio_Reciba int NOT NULL DEFAULT 0,
    Folio_Batch int NOT NULL DEFAULT 0,
    Folio_Pallet int NOT NULL DEFAULT 0,
    Folio_Caja int NOT NULL DEFAULT 0,
    Folio_SalidaManifiesto int NOT NULL DEFAULT 0,
    Folio_Salidas int NOT NULL DEFAULT 0,
    Folio_Corrida int NOT NULL DEFAULT 0,
    Folio_LotificacionProceso int NOT NULL DEFAULT 0,
    Folio_MantenimientoCorrectivo int NOT NULL DEFAULT 0,
    Folio_RequerimientoFruta int NOT NULL DEFAULT 0,
    Folio_SalidaDesecho int NOT NULL DEFAULT 0,
    Folio_SalidaPT int NOT NULL DEFAULT 0,
    Folio_TraspasosPT int NOT NULL DEFAULT 0,
    Folio_SalidaPTDesecho int NOT NULL DEFAULT 0,
    Folio_SalidaPTReproceso int NOT NULL DEFAULT 0,
    Folio_SalidaPTPulpa int NOT NULL DEFAULT 0
)
GO

-- Catalogs ---------------------------------------------------------------------

CREATE TABLE dbo.Catalogo_UnidadMedida (
    Id_UnidadMedida int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Unidad_Medida varchar(50) NOT NULL,
    Abreviacion_UnidadMedida varchar(10) NULL
)
GO

CREATE TABLE dbo.Catalogo_Productos (
    Id_Producto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Producto varchar(150) NOT NULL,
    Familia_Producto varchar(50) NULL,
    Calidad_Producto varchar(50) NULL,
    Id_UnidadMedida int NULL,
    Estatus_Producto varchar(20) NULL,
    Descripcion_Producto varchar(500) NULL,
    CodigoInterno varchar(30) NULL,
    Min float NULL,
    Max float NULL
)
GO

CREATE TABLE dbo.Catalogo_Proveedores (
    Id_Proveedor int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Proveedor varchar(150) NOT NULL,
    RFC varchar(20) NULL,
    Id_Fiscal varchar(30) NULL,
    Tipo_Proveedor varchar(50) NULL,
    Calle varchar(150) NULL,
    Municipio varchar(100) NULL,
    Estado varchar(50) NULL,
    Codigo_Postal varchar(10) NULL,
    Telefono varchar(30) NULL,
    Email varchar(100) NULL
)
GO

CREATE TABLE dbo.Catalogo_Clientes (
    Id_Cliente int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Cliente varchar(150) NOT NULL,
    RFC varchar(20) NULL
)
GO

CREATE TABLE dbo.Catalogo_Almacenes (
    Id_Almacen int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Almacen varchar(100) NOT NULL,
    Tipo_Almacen varchar(50) NULL,
    Ubicacion_Almacen varchar(150) NULL
)
GO

CREATE TABLE dbo.Catalogo_Formulas (
    Id_Formula int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Formula varchar(150) NOT NULL,
    Id_UnidadMedida int NULL,
    Codigo_Interno varchar(30) NULL,
    Observaciones varchar(500) NULL,
    FechaEmision date NULL,
    FechaActualizacion date NULL,
    LbsMezcladora decimal(18,4) NULL,
    EstatusLiberacion int NULL
)
GO

CREATE TABLE dbo.Detalle_Formulas (
    Id_DetalleFormula int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Producto int NOT NULL,
    Id_Formula int NOT NULL,
    Cantidad_Producto decimal(18,4) NOT NULL,
    Observaciones varchar(200) NULL
)
GO

CREATE TABLE dbo.Catalogo_Presentaciones (
    Id_Presentacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descripcion varchar(150) NOT NULL,
    Pzas_Caja int NULL,
    Cajas_Pallet int NULL,
    Id_Material int NULL DEFAULT 0,
    Cantidad float NULL,
    Id_UnidadMedida int NULL DEFAULT 0,
    Fajillas int NULL,
    Id_Paquete int NULL DEFAULT 0,
    Codigo_Presentacion varchar(30) NOT NULL,
    PesoBruto_Cajas decimal(18,4) NULL,
    Presentacion varchar(100) NULL,
    Estatus int NULL,
    VidaUtil int NULL,
    LoteTapa varchar(50) NULL,
    LoteFajilla varchar(50) NULL,
    LoteEtiquetaLateral varchar(50) NULL,
    LoteEtiquetaTapa varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_Presentaciones (
    Id_DetallePresentacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Presentacion int NOT NULL,
    Id_Producto int NOT NULL,
    Nombre_Producto varchar(150) NULL,
    Cantidad decimal(18,4) NULL,
    MaterialPor varchar(30) NULL,
    Tipo_Material varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_Paquete (
    Id_Producto int NOT NULL,
    Id_Paquete int NOT NULL,
    Porcentaje decimal(18,4) NOT NULL
)
GO

CREATE TABLE dbo.CantidadporPallet (
    Id_CantidadPallet int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Producto varchar(150) NOT NULL,
    Cantidad decimal(18,4) NOT NULL,
    TProducto varchar(50) NULL
)
GO

CREATE TABLE dbo.Catalogo_Transportistas (
    Id_Transportista int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Empresa varchar(150) NOT NULL,
    Nombre varchar(150) NULL,
    RFC varchar(20) NULL,
    Domicilio varchar(150) NULL,
    Colonia varchar(100) NULL,
    Ciudad varchar(100) NULL,
    Estado varchar(50) NULL,
    CP varchar(10) NULL,
    Telefono varchar(30) NULL,
    Mail varchar(100) NULL
)
GO

CREATE TABLE dbo.Catalogo_Choferes (
    Id_Chofer int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre_Chofer varchar(150) NOT NULL,
    Telefono varchar(30) NULL,
    Empresa_Chofer varchar(150) NULL,
    Id_Transportista int NULL
)
GO

CREATE TABLE dbo.Catalogo_Transporte (
    Id_Transporte int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Tractor varchar(30) NOT NULL,
    Tipo_Camion varchar(50) NULL,
    Placas_Tractor varchar(30) NULL,
    Id_Transportista int NULL
)
GO

-- Fruit reception and ripening (weights named Kgs_* hold pounds) ---------------

CREATE TABLE dbo.Reciba (
    Id_Reciba int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Proveedor_REC int NOT NULL,
    Lote_REC varchar(20) NOT NULL,
    Fecha_Reciba_REC date NOT NULL,
    Kgs_Recibidos_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Devolucion_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Verdes_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_VerdesProcesados_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Desecho_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Basura_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Maduros_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Deshidrata_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Porcen_Deshidra_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Muestra_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_DevVerde_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_DevMadura_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Tupo_MAD decimal(18,4) NOT NULL DEFAULT 0,
    Estatus int NOT NULL DEFAULT 0,
    Estatus_Pago int NOT NULL DEFAULT 0,
    Kgs_Desecho_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Dif_REC decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Rendimiento_REC decimal(18,4) NOT NULL DEFAULT 0,
    Tipo_Aguacate varchar(50) NOT NULL DEFAULT '',
    MateriaSeca decimal(18,2) NOT NULL DEFAULT 0,
    Origenfruta varchar(50) NOT NULL DEFAULT '',
    BICO varchar(50) NOT NULL DEFAULT '',
    NoHuerto varchar(50) NOT NULL DEFAULT '',
    Tara decimal(18,4) NOT NULL DEFAULT 0,
    DiferenciaTicket decimal(18,4) NOT NULL DEFAULT 0,
    PesoRecibido decimal(18,4) NOT NULL DEFAULT 0,
    Fecha_Lavado date NULL,
    Lote_Proveedor date NULL,
    Organico int NOT NULL DEFAULT 0,
    Nofactura varchar(50) NOT NULL DEFAULT '',
    Observaciones varchar(500) NOT NULL DEFAULT '',
    EstadoOrigen varchar(50) NOT NULL DEFAULT ''
)
GO

CREATE TABLE dbo.Detalle_RecibaTicket (
    Id_RecibaTicket int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reciba int NOT NULL,
    No_Ticket int NOT NULL,
    Kgs_Ticket decimal(18,4) NOT NULL,
    No_Economico varchar(50) NULL,
    Responsable varchar(100) NULL
)
GO

CREATE TABLE dbo.Detalle_RecibaBinsProceso (
    Id_RecibaBinProceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reciba int NOT NULL,
    Id_BinProceso varchar(30) NOT NULL,
    Kgs_Bin decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Maduros decimal(18,4) NOT NULL DEFAULT 0,
    Kgs_Deshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    Porcen_Deshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    Estatus int NOT NULL DEFAULT 0,
    Estatus2 int NOT NULL DEFAULT 0,
    Camara varchar(20) NULL,
    Desecho decimal(18,4) NOT NULL DEFAULT 0,
    Basura decimal(18,4) NOT NULL DEFAULT 0,
    Verdes decimal(18,4) NOT NULL DEFAULT 0,
    Muestra decimal(18,4) NOT NULL DEFAULT 0,
    TotalLibras decimal(18,4) NOT NULL DEFAULT 0,
    TipoFruta varchar(50) NULL,
    Caracterizacion varchar(50) NULL,
    DiasCorte int NULL,
    DiasFrio int NULL,
    kgs_Restantes decimal(18,4) NULL,
    Hora_IniVaciado varchar(30) NULL,
    Hora_FinVaciado varchar(30) NULL,
    Tiempo_acumulado varchar(20) NULL,
    Ritmo_Lavado decimal(18,4) NULL,
    Fecha_CreacionBinDevolucion date NULL,
    Id_DevolucionCorrida int NULL
)
GO

CREATE TABLE dbo.Reciba_Viajes (
    Id_RecibaViaje int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reciba int NOT NULL,
    NoViaje int NOT NULL,
    HoraInicio varchar(30) NULL,
    HoraFin varchar(30) NULL,
    Fecha date NULL,
    IsDisabled bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Corrida_Lote (
    Id_CorridaLote int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Corrida int NOT NULL,
    Fecha_Corrida date NOT NULL,
    LbsVerdesBin decimal(18,4) NOT NULL DEFAULT 0,
    LbsMadurosT decimal(18,4) NOT NULL DEFAULT 0,
    LbsDesechoT decimal(18,4) NOT NULL DEFAULT 0,
    LbsBasuraT decimal(18,4) NOT NULL DEFAULT 0,
    LbsVerdeT decimal(18,4) NOT NULL DEFAULT 0,
    LbsMuestra decimal(18,4) NOT NULL DEFAULT 0,
    LbsDeshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    PorcentajeDeshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    LibrasTotalCorrida decimal(18,4) NOT NULL DEFAULT 0,
    KgsTotalCorrida decimal(18,4) NOT NULL DEFAULT 0,
    Estatus int NOT NULL DEFAULT 0,
    LibrasTotalFverdeU decimal(18,4) NOT NULL DEFAULT 0,
    LbsMadurosDevT decimal(18,4) NOT NULL DEFAULT 0,
    LbsMadurosDevTPlan decimal(18,4) NOT NULL DEFAULT 0,
    Tipo_Proceso varchar(20) NULL,
    LbsDesechoTupoT decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_CorridaLote (
    Id_DetalleCorridaLote int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Corrida int NOT NULL,
    Id_Lote int NOT NULL,
    Lote varchar(20) NOT NULL,
    LbsLote decimal(18,4) NOT NULL DEFAULT 0,
    LbsBinProcesados decimal(18,4) NOT NULL DEFAULT 0,
    LbsMaduros decimal(18,4) NOT NULL DEFAULT 0,
    LbsDeshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    PorcentajeDeshidratacion decimal(18,4) NOT NULL DEFAULT 0,
    LbsDesecho decimal(18,4) NOT NULL DEFAULT 0,
    LbsBasura decimal(18,4) NOT NULL DEFAULT 0,
    LbsFVerde decimal(18,4) NOT NULL DEFAULT 0,
    LbsMuestra decimal(18,4) NOT NULL DEFAULT 0,
    LbsTotalLote decimal(18,4) NOT NULL DEFAULT 0,
    LbsTotalFVerdeU decimal(18,4) NOT NULL DEFAULT 0,
    LbsFMaduraDev decimal(18,4) NOT NULL DEFAULT 0,
    LbsFMaduraDevPlan decimal(18,4) NOT NULL DEFAULT 0,
    LbsDesechoTupo decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_BinCorrida (
    Id_DetalleBinCorrida int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Corrida int NOT NULL,
    Id_Lote int NOT NULL,
    Bin varchar(30) NOT NULL,
    LbsVerdes decimal(18,4) NOT NULL DEFAULT 0,
    LbsMaduros decimal(18,4) NOT NULL DEFAULT 0,
    LbsDiferiencia decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje decimal(18,4) NOT NULL DEFAULT 0,
    LbsMuestra decimal(18,4) NOT NULL DEFAULT 0,
    Hora_IniVaciado datetime NULL,
    Hora_FinVaciado datetime NULL,
    TiempoAcum decimal(18,2) NOT NULL DEFAULT 0,
    Temperatura decimal(18,2) NOT NULL DEFAULT 0,
    Id_DetalleRecibaBinsProceso int NULL
)
GO

CREATE TABLE dbo.DesechoDestupado (
    Id_DesechoDestupado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Lote varchar(20) NOT NULL,
    Tipo_Desecho varchar(50) NOT NULL,
    Cantidad decimal(18,4) NOT NULL,
    Id_DetalleCorridaLote int NOT NULL
)
GO

CREATE TABLE dbo.DevolucionDestupado (
    Id_DevolucionDestupado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Lote varchar(20) NOT NULL,
    Tipo_Devolucion varchar(50) NOT NULL,
    Cantidad decimal(18,4) NOT NULL,
    Bin varchar(30) NULL,
    Id_DetalleCorridaLote int NOT NULL,
    CantidadLbs decimal(18,4) NULL
)
GO

CREATE TABLE dbo.Camara_Conservacion (
    Id_Conservacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Produccion int NOT NULL,
    Fecha date NULL,
    Observaciones varchar(500) NULL,
    LibrasT decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(20) NULL,
    Producto varchar(150) NULL
)
GO

CREATE TABLE dbo.Detalle_CamaraConservacion (
    Id_DetalleConservacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Conservacion int NOT NULL,
    Id_Producto int NULL,
    Lote varchar(20) NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NULL,
    Libras decimal(18,4) NULL
)
GO

CREATE TABLE dbo.Batch_Pulpa (
    Id_BatchPulpa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Conservacion int NOT NULL,
    Id_Batch varchar(20) NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Libras decimal(18,4) NOT NULL,
    Id_Produccion int NULL
)
GO

-- Production: runs, mixer batches, lots drawn, packing --------------------------

CREATE TABLE dbo.Produccion (
    Id_Produccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Produccion int NOT NULL,
    Fecha_Produccion date NOT NULL,
    Id_Reciba int NOT NULL DEFAULT 0,
    Lote_Aguacate varchar(20) NULL,
    Desecho_ProduccionKG decimal(18,4) NOT NULL DEFAULT 0,
    FrutaMaduraKG decimal(18,4) NOT NULL DEFAULT 0,
    FrutaMaduraLB decimal(18,4) NOT NULL DEFAULT 0,
    Pulpa_UtilizadaLB decimal(18,4) NOT NULL DEFAULT 0,
    Aguacate_UtilizadoLB decimal(18,4) NOT NULL DEFAULT 0,
    Merma_AguacateKG decimal(18,4) NOT NULL DEFAULT 0,
    Merma_AguacateLB decimal(18,4) NOT NULL DEFAULT 0,
    RendimientoCIngredientes decimal(18,4) NOT NULL DEFAULT 0,
    RendimientoSIngredientes decimal(18,4) NOT NULL DEFAULT 0,
    Estatus_Paletizado varchar(20) NULL,
    Tipo_Proceso varchar(20) NULL,
    Id_Pedido int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_PresentacionesProduccion (
    Id_DetallePresentacionProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Produccion int NOT NULL,
    Id_Formula int NOT NULL,
    Formula varchar(150) NULL,
    Codigo_Presentacion varchar(30) NULL,
    Presentacion varchar(100) NULL,
    No_Batch varchar(20) NOT NULL,
    Libras_Batch decimal(18,4) NOT NULL DEFAULT 0,
    Unidades_Producidas decimal(18,4) NOT NULL DEFAULT 0,
    ProductoAReprocesoLB decimal(18,4) NOT NULL DEFAULT 0,
    ProductoTerminadoLB decimal(18,4) NOT NULL DEFAULT 0,
    ReprocesoUtilizadoLB decimal(18,4) NOT NULL DEFAULT 0,
    Batch_Reproceso varchar(50) NULL,
    Tipo_Fruta_Mezcladoras int NOT NULL DEFAULT 0,
    PulpaObtenidaLB decimal(18,4) NOT NULL DEFAULT 0,
    IngredientesUtilizadosLB decimal(18,4) NOT NULL DEFAULT 0,
    ProductoTotalLB decimal(18,4) NOT NULL DEFAULT 0,
    Merma decimal(18,4) NOT NULL DEFAULT 0,
    Fecha_Produccion date NOT NULL,
    Estatus int NOT NULL DEFAULT 0,
    AjusteAguacate decimal(18,4) NOT NULL DEFAULT 0,
    PulpaReproceso decimal(18,4) NOT NULL DEFAULT 0,
    HoraIniEnvasado varchar(30) NULL,
    HoraFinEnvasado varchar(30) NULL,
    TiempoEnvasado decimal(18,2) NOT NULL DEFAULT 0,
    HoraInillenado varchar(30) NULL,
    HoraFinllenado varchar(30) NULL,
    TiempoLlenado decimal(18,2) NOT NULL DEFAULT 0,
    TiempoMezclado decimal(18,2) NOT NULL DEFAULT 0,
    A1lbs varchar(20) NULL,
    A1Rev varchar(20) NULL,
    A1T varchar(20) NULL,
    A2lbs varchar(20) NULL,
    A2Rev varchar(20) NULL,
    A2T varchar(20) NULL,
    A3lbs varchar(20) NULL,
    A3Rev varchar(20) NULL,
    A3T varchar(20) NULL,
    NoMezcladora varchar(10) NULL
)
GO

CREATE TABLE dbo.Lotificacion (
    Id_Lotificacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Batch varchar(20) NOT NULL,
    Id_Paquete int NOT NULL,
    Fecha_Lotificacion date NOT NULL,
    Cantidad_Batch decimal(18,4) NOT NULL DEFAULT 0,
    Fecha_Caducidad date NULL,
    Estatus int NOT NULL DEFAULT 0,
    Estatus_Pedido int NOT NULL DEFAULT 0,
    Id_Presentacion varchar(30) NULL,
    Hora_Inicio varchar(30) NULL,
    Hora_Fin varchar(30) NULL,
    Id_LotificacionProceso int NULL,
    Piezas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Lotificacion_Productos (
    Id_LotificacionProductos int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Batch varchar(20) NULL,
    Id_Producto int NOT NULL,
    Libras_Necesarias decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Proceso decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Faltantes decimal(18,4) NOT NULL DEFAULT 0,
    Tipo_Producto varchar(30) NULL,
    Producto varchar(150) NULL,
    Id_Lotificacion int NULL,
    Id_Formula int NULL,
    AdicionCantidad varchar(2) NULL,
    AjusteLbs decimal(18,4) NOT NULL DEFAULT 0,
    Id_DetallePresentacionesProduccion int NULL,
    Id_Presentacion varchar(30) NULL
)
GO

CREATE TABLE dbo.Detalle_LotificacionProductos (
    Id_DetalleLotificacionProductos int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Batch varchar(20) NULL,
    Id_Producto int NOT NULL,
    Id_Lote varchar(30) NOT NULL,
    Libras_descargadas decimal(18,4) NOT NULL DEFAULT 0,
    Id_Presentacion varchar(30) NULL,
    Producto varchar(150) NULL,
    Id_Lotificacion int NULL,
    Id_Formula int NULL,
    Id_Existencia int NULL,
    NoSaco varchar(20) NULL,
    Id_LotificacionProducto int NULL,
    id_movimientoinventario int NULL,
    id_detalleentrada int NULL
)
GO

CREATE TABLE dbo.Lotificacion_Materiales (
    Id_LotificacionMateriales int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Lote varchar(20) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad_Necesaria decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad_Proceso decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad_Faltante decimal(18,4) NOT NULL DEFAULT 0,
    Id_PresentacionPiezas int NULL,
    Id_Batch varchar(20) NULL
)
GO

CREATE TABLE dbo.Detalle_LotificacionMaterial (
    Id_DetalleLotificacionMaterial int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Batch varchar(20) NULL,
    Id_Producto int NOT NULL,
    Id_Lote varchar(30) NOT NULL,
    Libras_descargadas decimal(18,4) NOT NULL DEFAULT 0,
    Producto varchar(150) NULL,
    Id_Lotificacion int NULL,
    Id_Formula int NULL,
    Id_Existencia int NULL,
    NoSaco varchar(20) NULL,
    Id_LotificacionMaterial int NULL,
    id_movimientoinventario int NULL,
    id_Detalleentrada int NULL
)
GO

CREATE TABLE dbo.Detalle_Lotificacion (
    Id_DetalleLotificacion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Lotificacion int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Presentacion varchar(100) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    Id_Formula int NULL
)
GO

CREATE TABLE dbo.Detalle_LotificacionMezcladoras (
    Id_DetalleLotificacionMezcladora int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Lotificacion int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    NoMezcladora varchar(10) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.LotesAguacateMezcladora (
    Id_LoteAguacateMezcladora int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_DetallePresentacionProduccion int NOT NULL,
    Id_Bin int NOT NULL,
    Rendimiento decimal(18,4) NOT NULL DEFAULT 100,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    LoteUsado varchar(20) NULL
)
GO

CREATE TABLE dbo.Detalle_PresentacionesPiezas (
    Id_DetallePresentacionPiezas int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_PresentacionProduccion int NOT NULL,
    PiezasEnviadas int NOT NULL DEFAULT 0,
    No_Canasto int NOT NULL DEFAULT 0,
    Presentacion varchar(100) NULL,
    Fecha date NULL,
    LibrasEnviadas decimal(18,4) NOT NULL DEFAULT 0,
    HoraIniEnvasado varchar(30) NULL,
    HoraFinEnvasado varchar(30) NULL,
    TiempoEnvasado decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Envazado_Lotes (
    Id_Envasado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Lotificacion int NULL,
    Id_Lote varchar(20) NULL,
    Presentacion varchar(100) NULL,
    Pzas_Envazadas int NOT NULL DEFAULT 0,
    Libras_Envazadas decimal(18,4) NOT NULL DEFAULT 0,
    Muestras int NOT NULL DEFAULT 0,
    MuestrasLbs decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Presurizadas decimal(18,4) NOT NULL DEFAULT 0,
    Desecho int NOT NULL DEFAULT 0,
    DesechoLBS decimal(18,4) NOT NULL DEFAULT 0,
    Pzas_Prezurizadas int NOT NULL DEFAULT 0,
    Reproceso int NOT NULL DEFAULT 0,
    ReprocesoLBS decimal(18,4) NOT NULL DEFAULT 0,
    PzasIQFT int NOT NULL DEFAULT 0,
    LibrasIQFT decimal(18,4) NOT NULL DEFAULT 0,
    Pzas_Sobrantes int NOT NULL DEFAULT 0,
    Libras_Sobrantes decimal(18,4) NOT NULL DEFAULT 0,
    Pzas_EmpacadasTotal int NOT NULL DEFAULT 0,
    Libras_EmpacadasTotal decimal(18,4) NOT NULL DEFAULT 0,
    Pzas_EmpacadasDescargadas int NOT NULL DEFAULT 0,
    OrigenPiezas varchar(30) NULL,
    EstatusGuardar int NOT NULL DEFAULT 0,
    Id_PresentacionProduccion int NOT NULL,
    DesechoPresurizado int NOT NULL DEFAULT 0,
    DesechoPresurizadoLBS decimal(18,4) NOT NULL DEFAULT 0,
    ReprocesoPresurizado int NOT NULL DEFAULT 0,
    ReprocesoPresurizadoLBS decimal(18,4) NOT NULL DEFAULT 0,
    Id_Formula int NULL,
    Codigo_Caja varchar(30) NULL,
    HoraIniEnvasado varchar(30) NULL,
    HoraFinEnvasado varchar(30) NULL,
    TiempoEnvasado decimal(18,2) NOT NULL DEFAULT 0,
    HoraIniEmpacado varchar(30) NULL,
    HoraFinEmpacado varchar(30) NULL,
    TiempoEmpacado decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaProducto decimal(18,2) NOT NULL DEFAULT 0,
    FCaducidad date NULL,
    HoraIniIQF varchar(30) NULL,
    HoraFinIQF varchar(30) NULL,
    HoraSalIQF varchar(30) NULL,
    TiempoIQF decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaIQF decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaActIQF decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaSalidaIQF decimal(18,2) NOT NULL DEFAULT 0,
    Fecha_Envasado date NULL,
    HoraIniProceso varchar(30) NULL,
    HoraFinProceso varchar(30) NULL,
    PzasCajaEnvasado int NOT NULL DEFAULT 0,
    CajasEnvasado int NOT NULL DEFAULT 0,
    Pzas_Cajas_Combinadas int NOT NULL DEFAULT 0,
    Pzas_Muestra2 int NOT NULL DEFAULT 0,
    Libras_Muestra2 decimal(18,4) NOT NULL DEFAULT 0,
    Pzas_Disponibles int NOT NULL DEFAULT 0,
    Libras_Disponibles decimal(18,4) NOT NULL DEFAULT 0,
    id_DetallePresentacionPiezas int NULL,
    EstatusEnvasado int NOT NULL DEFAULT 0,
    ObservacionesEnvasado varchar(500) NULL,
    TemperaturaEnvasado decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_Envasado (
    Id_CodigoEnvasado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NOT NULL,
    Presentacion varchar(100) NULL,
    Codigo_Presentacion varchar(30) NOT NULL,
    Lote varchar(20) NULL,
    Pzas_Empacadas int NOT NULL DEFAULT 0,
    Libras_Empacadas decimal(18,4) NOT NULL DEFAULT 0
)
GO

-- Finished product: pallets, boxes, packed pieces, samples, waste, reprocess ----

CREATE TABLE dbo.Pallets_Lote (
    Id_Pallet int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Pallet int NOT NULL,
    Fecha_Pallet date NOT NULL,
    Estado_Pallet varchar(20) NOT NULL,
    Estado_Envio varchar(20) NOT NULL,
    Cajas_Combinadas varchar(5) NULL,
    Formula varchar(150) NULL,
    Presentacion varchar(100) NULL DEFAULT '',
    Id_Pedido int NULL,
    NoPalletInterno varchar(30) NULL,
    Tarima varchar(100) NULL
)
GO

CREATE TABLE dbo.Cajas_Pallet (
    Id_CajaPallet int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Caja int NOT NULL,
    Id_Pallet int NOT NULL,
    Id_CodigoEnvasado int NULL,
    Fecha date NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(20) NULL,
    Codigo_Presentacion varchar(30) NULL,
    HoraIniEmpacado datetime NULL,
    HoraFinEmpacado datetime NULL,
    TiempoEmpacado decimal(18,2) NOT NULL DEFAULT 0,
    Fecha_Caducidad date NULL,
    Temperatura decimal(18,2) NOT NULL DEFAULT 0,
    Piezas_Requeridas int NOT NULL DEFAULT 0,
    No_Piezas int NOT NULL DEFAULT 0,
    Estado_Caja varchar(20) NULL,
    Caja_Combinada varchar(5) NULL,
    NoCajas_Combinadas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Piezas_Cajas (
    Id_PiezaCaja int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_CajasPallet int NOT NULL,
    Id_Pallet int NOT NULL,
    Lote varchar(20) NULL,
    Codigo_Presentacion varchar(30) NULL,
    Peso decimal(18,4) NOT NULL DEFAULT 0,
    No_Piezas int NOT NULL DEFAULT 0,
    CajaCombinada varchar(5) NULL,
    Id_CodigoEnvasado int NULL
)
GO

CREATE TABLE dbo.Material_Pallet (
    Id_MaterialPallet int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha date NULL,
    Id_Pallet int NOT NULL
)
GO

CREATE TABLE dbo.Detalle_MaterialPallet (
    Id_DetalleMaterialPallet int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_MaterialPallet int NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje decimal(18,4) NOT NULL DEFAULT 0,
    TProducto varchar(30) NULL,
    CantidadKG decimal(18,4) NOT NULL DEFAULT 0,
    Id_Pallet int NULL
)
GO

CREATE TABLE dbo.Piezas_Presurizadas (
    Id_Presurizado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NOT NULL,
    Lote varchar(20) NULL,
    Presentacion varchar(100) NULL,
    Fecha date NULL,
    PiezasPresurizadas int NOT NULL DEFAULT 0,
    LibrasPresurizadas decimal(18,4) NOT NULL DEFAULT 0,
    Observaciones varchar(200) NULL
)
GO

CREATE TABLE dbo.Piezas_IQF (
    Id_IQF int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NOT NULL,
    Formula varchar(150) NULL,
    Lote varchar(20) NULL,
    Fecha date NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    TempAlIngresar decimal(18,2) NULL,
    Temp decimal(18,2) NULL,
    TempAlSalir decimal(18,2) NULL,
    HoraInicio datetime NULL,
    HoraTermino datetime NULL,
    HoraSalida datetime NULL,
    TiempoAcum decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Piezas_Sobrantes (
    Id_PiezasSobrantes int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Fecha date NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas_Sobrantes int NOT NULL DEFAULT 0,
    Libras_Sobrantes decimal(18,4) NOT NULL DEFAULT 0,
    Codigo_Presentacion varchar(30) NULL,
    Id_Proceso int NULL,
    Id_ProduccionEnvasado int NULL
)
GO

CREATE TABLE dbo.Piezas_Muestra (
    Id_Muestra int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NOT NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Fecha date NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Para varchar(50) NULL
)
GO

CREATE TABLE dbo.Piezas_Desecho (
    Id_Desecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Envasado int NULL,
    Lote varchar(20) NULL,
    Presentacion varchar(100) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    OrigenDesecho varchar(20) NULL,
    LibrasRestantes decimal(18,4) NOT NULL DEFAULT 0,
    Fecha date NULL,
    Piezas_Restantes int NOT NULL DEFAULT 0,
    Origen varchar(50) NULL,
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    Motivo varchar(100) NULL
)
GO

CREATE TABLE dbo.Piezas_DesechoProduccion (
    Id_Desecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_PresentacionProduccion int NOT NULL,
    Lote varchar(20) NULL,
    Presentacion varchar(100) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    OrigenDesecho varchar(20) NULL,
    LibrasRestantes decimal(18,4) NOT NULL DEFAULT 0,
    Fecha date NULL,
    Piezas_Restantes int NOT NULL DEFAULT 0,
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    Motivo varchar(100) NULL
)
GO

CREATE TABLE dbo.Piezas_EmpSecundario (
    Id_PzasEmpSecundario int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_DetalleEnvazadoLote int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Lote varchar(20) NULL,
    Fecha date NULL,
    PzasEtiquetadas int NOT NULL DEFAULT 0,
    Pzastapadas int NOT NULL DEFAULT 0,
    PzasEnfajilladas int NOT NULL DEFAULT 0,
    HoraInicio datetime NULL,
    HoraFin datetime NULL,
    TiempoAcum decimal(18,2) NOT NULL DEFAULT 0,
    Temperatura decimal(18,2) NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    LoteTapa varchar(50) NULL,
    LoteFajilla varchar(50) NULL,
    LoteEtiquetaLateral varchar(50) NULL,
    LoteEtiquetaTapa varchar(50) NULL
)
GO

CREATE TABLE dbo.Palletizado (
    Id_Palletizado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Lote date NOT NULL,
    Folio int NULL,
    Lote varchar(20) NULL,
    Libras_Empacadas decimal(18,4) NOT NULL DEFAULT 0,
    Cajas int NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    Pallets int NOT NULL DEFAULT 0,
    Presentacion varchar(100) NULL,
    Codigo_Presentacion varchar(30) NULL,
    Estatus int NOT NULL DEFAULT 0,
    Libras_Lote decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Reproceso (
    Id_Reproceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_PresentacionProduccion int NOT NULL,
    Lote varchar(20) NULL,
    Presentacion varchar(100) NULL,
    LibrasTotal decimal(18,4) NOT NULL DEFAULT 0,
    Observaciones varchar(200) NULL,
    OrigenReproceso varchar(30) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    LibrasDescargadas decimal(18,4) NOT NULL DEFAULT 0,
    LibrasRestantes decimal(18,4) NOT NULL DEFAULT 0,
    Fecha date NULL,
    Tipo_Reproceso varchar(50) NULL,
    Piezas_Faltantes int NOT NULL DEFAULT 0,
    Origen varchar(50) NULL,
    motivo varchar(100) NULL,
    No_Canasto int NULL
)
GO

CREATE TABLE dbo.Reproceso_Pulpa (
    Id_PulpaReproceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    Id_Produccion int NOT NULL,
    Libras_Restantes decimal(18,4) NOT NULL DEFAULT 0,
    Piezas_Restantes int NOT NULL DEFAULT 0,
    Origen varchar(50) NULL,
    Id_producto int NULL,
    Producto varchar(150) NULL,
    Fecha date NULL,
    Tipo_Reproceso varchar(50) NULL,
    Motivo varchar(100) NULL,
    Lote varchar(20) NULL
)
GO

CREATE TABLE dbo.Reproceso_Agregado (
    Id_ReprocesoAgregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reproceso int NOT NULL,
    Id_PresentacionProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    OrigenReproceso varchar(50) NULL
)
GO

CREATE TABLE dbo.Reproceso_AgregadodeCamaras (
    Id_ReprocesoCamaraAgregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_DetalleTraspaso int NOT NULL,
    Id_PresentacionProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    OrigenReproceso varchar(50) NULL
)
GO

CREATE TABLE dbo.Reproceso_AgregadodePulpa (
    Id_ReprocesoPulpaAgregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Detalletraspaso int NOT NULL,
    Id_PresentacionProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    OrigenReproceso varchar(50) NULL
)
GO

CREATE TABLE dbo.Reproceso_AgregadoPzasSobrantes (
    Id_ReprocesoSobranteAgregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_DetalleTraspaso int NOT NULL,
    Id_PresentacionProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    OrigenReproceso varchar(50) NULL
)
GO

CREATE TABLE dbo.Reproceso_AgregadoReproceso2 (
    Id_Reproceso2Agregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Detalletraspaso int NOT NULL,
    Id_FolioProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    OrigenReproceso varchar(50) NULL,
    No_Lote varchar(20) NULL,
    Id_DetallePresentacionProduccion int NULL
)
GO

CREATE TABLE dbo.Desecho_AgregadoReproceso2 (
    Id_DesechoReproceso2Agregado int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Detalletraspaso int NOT NULL,
    Id_FolioProduccion int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    MotivoDesecho varchar(100) NULL
)
GO

CREATE TABLE dbo.Reproceso_Batch (
    Id_Reproceso int NOT NULL,
    Id_Batch varchar(20) NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Id_BatchReprocesado varchar(20) NULL,
    Codigo_PresentacionReprocesado varchar(30) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PresentacionProduccion int NULL,
    Piezas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Reproceso2_Batch (
    Id_Reproceso2Batch int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reproceso int NOT NULL,
    Id_Batch varchar(20) NULL,
    Codigo_Presentacion varchar(30) NULL,
    Id_BatchReprocesado varchar(20) NULL,
    Codigo_PresentacionReprocesado varchar(30) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PresentacionProduccion int NULL,
    Piezas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_Reproceso (
    Id_DetalleReproceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Reproceso int NOT NULL,
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PresentacionProduccion int NULL
)
GO

-- Finished-product transfers to production (four kinds, one layout) -------------

CREATE TABLE dbo.TraspasosPT (
    Id_TraspasoPT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Tipo_Traspaso varchar(30) NULL,
    Observaciones varchar(200) NULL,
    Estatus int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.TraspasosPulpaPT (
    Id_TraspasoPulpaPT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Tipo_Traspaso varchar(30) NULL,
    Observaciones varchar(200) NULL,
    Estatus int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.TraspasosSobrantesPT (
    Id_TraspasoSobrantesPT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Tipo_Traspaso varchar(30) NULL,
    Observaciones varchar(200) NULL,
    Estatus int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.TraspasosReproceso2PT (
    Id_TraspasoReproceso2PT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Tipo_Traspaso varchar(30) NULL,
    Observaciones varchar(200) NULL,
    Estatus int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_TraspasosPT (
    Id_DetalleTraspaso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Traspaso int NOT NULL,
    Formula varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_Reproceso int NOT NULL,
    LibrasDescargadas decimal(18,4) NOT NULL DEFAULT 0,
    LibrasFaltantes decimal(18,4) NOT NULL DEFAULT 0,
    PiezasFaltantes int NOT NULL DEFAULT 0,
    Tipo varchar(30) NULL
)
GO

CREATE TABLE dbo.Detalle_TraspasosPTPulpa (
    Id_DetalleTraspasoPulpa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Traspaso int NOT NULL,
    Formula varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PulpaReproceso int NOT NULL,
    LibrasDescargadas decimal(18,4) NOT NULL DEFAULT 0,
    LibrasFaltantes decimal(18,4) NOT NULL DEFAULT 0,
    PiezasFaltantes int NOT NULL DEFAULT 0,
    Tipo varchar(30) NULL
)
GO

CREATE TABLE dbo.Detalle_TraspasosSobrantesPT (
    Id_DetalleTraspasoSobrantes int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Traspaso int NOT NULL,
    Formula varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PiezasSobrantes int NOT NULL,
    LibrasDescargadas decimal(18,4) NOT NULL DEFAULT 0,
    LibrasFaltantes decimal(18,4) NOT NULL DEFAULT 0,
    PiezasFaltantes int NOT NULL DEFAULT 0,
    Tipo varchar(30) NULL
)
GO

CREATE TABLE dbo.Detalle_TraspasosPTReproceso2 (
    Id_DetalleTraspaso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Traspaso int NOT NULL,
    Formula varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_Reproceso2 int NOT NULL,
    LibrasDescargadas decimal(18,4) NOT NULL DEFAULT 0,
    LibrasFaltantes decimal(18,4) NOT NULL DEFAULT 0,
    PiezasFaltantes int NOT NULL DEFAULT 0,
    Tipo varchar(30) NULL
)
GO

-- Finished-product exits (four kinds, one layout) --------------------------------

CREATE TABLE dbo.SalidaPT (
    Id_SalidaPT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Observaciones varchar(200) NULL,
    TipoSalida varchar(50) NULL
)
GO

CREATE TABLE dbo.SalidaPTDesecho (
    Id_SalidaPTDesecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Observaciones varchar(200) NULL,
    TipoSalida varchar(50) NULL
)
GO

CREATE TABLE dbo.SalidaPTReproceso (
    Id_SalidaPTReproceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Observaciones varchar(200) NULL,
    TipoSalida varchar(50) NULL
)
GO

CREATE TABLE dbo.SalidaPTPulpa (
    Id_SalidaPTPulpa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Observaciones varchar(200) NULL,
    TipoSalida varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPT (
    Id_DetalleSalidaPT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_SalidaPT int NOT NULL,
    Producto varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PiezasSobrantes int NOT NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPTDesecho (
    Id_DetalleSalidaPTDesecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_SalidaPTDesecho int NOT NULL,
    Producto varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PiezasDesecho int NOT NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPTReproceso (
    Id_DetalleSalidaPTReproceso int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_SalidaPTReproceso int NOT NULL,
    Producto varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PiezasReproceso int NOT NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPTPulpa (
    Id_DetalleSalidaPTPulpa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_SalidaPTPulpa int NOT NULL,
    Producto varchar(150) NULL,
    Presentacion varchar(100) NULL,
    Lote varchar(20) NULL,
    Piezas int NOT NULL DEFAULT 0,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Id_PulpaReproceso int NOT NULL
)
GO

-- Orders and shipping -------------------------------------------------------------

CREATE TABLE dbo.Pedidos (
    Id_Pedido int NOT NULL PRIMARY KEY,
    Id_Cliente int NOT NULL,
    Fecha_Pedido date NOT NULL,
    Fecha_Entrega date NULL,
    Num_Pedido varchar(50) NOT NULL,
    Tipo_Proceso varchar(20) NULL,
    Estatus varchar(20) NULL,
    Fecha_Llegada date NULL,
    RequiImpresa bit NULL
)
GO

CREATE TABLE dbo.Detalle_Pedido (
    Id_DetallePedido int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Pedido int NOT NULL,
    Id_Presentacion int NOT NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Lbs_Procesadas decimal(18,4) NOT NULL DEFAULT 0,
    Lbs_Empacadas decimal(18,4) NOT NULL DEFAULT 0,
    Lbs_Faltantes decimal(18,4) NOT NULL DEFAULT 0,
    Estatus varchar(20) NULL,
    Cajas int NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_ProductosPedido (
    Id_ProductoPedido int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Pedido int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje decimal(18,4) NOT NULL DEFAULT 0,
    TProducto varchar(30) NULL,
    CantidadKG decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Manifiestos (
    Id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Manifiesto int NOT NULL,
    Fecha_Embarque date NOT NULL,
    Id_Transportista int NULL,
    Transportista varchar(150) NULL,
    No_Pedido varchar(50) NULL,
    Factura varchar(50) NULL,
    Id_Cliente int NULL,
    Cliente varchar(150) NULL,
    TemperaturaCProgramada decimal(18,2) NOT NULL DEFAULT 0,
    Termografo varchar(50) NOT NULL DEFAULT '',
    No_Contenedor varchar(50) NOT NULL DEFAULT '',
    Id_Camion int NOT NULL DEFAULT 0,
    Id_Chofer int NOT NULL DEFAULT 0,
    PlacasContenedor varchar(30) NOT NULL DEFAULT '',
    Ubicacion_Termografo varchar(100) NOT NULL DEFAULT '',
    TemperaturaCAlcanzada decimal(18,2) NOT NULL DEFAULT 0,
    Cporte varchar(50) NOT NULL DEFAULT '',
    TemperaturaInicial decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaMedia decimal(18,2) NOT NULL DEFAULT 0,
    TemperaturaFinal decimal(18,2) NOT NULL DEFAULT 0,
    MarcayModelo varchar(100) NOT NULL DEFAULT '',
    BAire varchar(50) NOT NULL DEFAULT '',
    NEconomico varchar(50) NOT NULL DEFAULT '',
    Capacidad varchar(50) NOT NULL DEFAULT '',
    PaisDestino varchar(50) NOT NULL DEFAULT '',
    Observaciones varchar(500) NOT NULL DEFAULT '',
    Placas_Tractor varchar(30) NOT NULL DEFAULT '',
    Fecha_Llegada date NULL,
    Sello varchar(50) NULL,
    No_Candado varchar(50) NOT NULL DEFAULT '',
    Demora bit NOT NULL DEFAULT 0,
    Motivo varchar(100) NULL
)
GO

CREATE TABLE dbo.Detalle_Manifiesto (
    Id_DetalleManifiesto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Manifiesto int NOT NULL,
    Id_Pallet int NOT NULL,
    Temperatura decimal(18,2) NULL,
    Marca varchar(100) NULL,
    PesoTarima decimal(18,4) NULL,
    PalletInterno varchar(30) NULL,
    Id_Pedido int NULL
)
GO

CREATE TABLE dbo.SalidaPorManifiesto (
    Id_SalidaManifiesto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Factura varchar(50) NOT NULL,
    Fecha date NOT NULL,
    No_Pedido varchar(50) NULL,
    No_pallets int NOT NULL DEFAULT 0,
    Cliente varchar(150) NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPorManifiesto (
    Id_DetalleSalidaManifiesto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Factura varchar(50) NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Presentacion varchar(150) NULL,
    Cajas int NOT NULL DEFAULT 0,
    Piezas int NOT NULL DEFAULT 0,
    PesoNetoLB decimal(18,4) NOT NULL DEFAULT 0,
    PesoNetoKG decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_ProductosManifiesto (
    Id_ProductoManifiesto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    No_Factura varchar(50) NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje decimal(18,4) NOT NULL DEFAULT 0,
    TProducto varchar(30) NULL,
    CantidadKG decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL
)
GO

CREATE TABLE dbo.SalidaPorDesecho (
    Id_SalidaDesecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Observaciones varchar(200) NULL,
    Concepto_Salida varchar(100) NULL
)
GO

CREATE TABLE dbo.Detalle_SalidaPorDesecho (
    Id_DetalleSalidaDesecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Presentacion varchar(150) NULL,
    Piezas int NOT NULL DEFAULT 0,
    PesoNetoLB decimal(18,4) NOT NULL DEFAULT 0,
    PesoNetoKG decimal(18,4) NOT NULL DEFAULT 0,
    BolsaCharola varchar(10) NULL,
    Tapa varchar(10) NULL,
    Film varchar(10) NULL
)
GO

CREATE TABLE dbo.Detalle_ProductosDesecho (
    Id_ProductoDesecho int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Codigo_Presentacion varchar(30) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje decimal(18,4) NOT NULL DEFAULT 0,
    TProducto varchar(30) NULL,
    CantidadKG decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL
)
GO

-- Warehouse stock, movements, entries and exits -----------------------------------

CREATE TABLE dbo.Existencias (
    Id_Existencia int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Producto int NOT NULL,
    Lote varchar(30) NULL,
    Existencia decimal(18,4) NOT NULL DEFAULT 0,
    FechaIngreso date NULL,
    Id_Documento int NULL,
    Estatus int NOT NULL DEFAULT 0,
    Desecho decimal(18,4) NOT NULL DEFAULT 0,
    ExistenciaKGS decimal(18,4) NOT NULL DEFAULT 0,
    Almacen varchar(50) NULL,
    NoSaco varchar(20) NULL,
    Id_Corrida int NULL
)
GO

CREATE TABLE dbo.Movimientos_Inventario (
    Id_Movimiento int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Movimiento date NOT NULL,
    Operacion varchar(50) NULL,
    Referencia varchar(50) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Existencia decimal(18,4) NOT NULL DEFAULT 0,
    CantidadLBS decimal(18,4) NOT NULL DEFAULT 0,
    ExistenciaLBS decimal(18,4) NOT NULL DEFAULT 0,
    Tipo_Operacion varchar(50) NULL,
    Lote varchar(30) NULL,
    Estatus varchar(20) NULL,
    Almacen varchar(50) NULL,
    Subalmacen varchar(50) NULL DEFAULT '',
    NoSaco varchar(20) NULL DEFAULT '',
    Codigo_Presentacion varchar(30) NULL
)
GO

CREATE TABLE dbo.Historial_Traspasos (
    Id_Historial int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Traspaso date NOT NULL,
    Id_Existencia int NOT NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    Origen varchar(30) NULL,
    Destino varchar(30) NULL,
    Concepto varchar(30) NULL,
    Existencia_Generada int NULL,
    Id_Traspaso int NULL
)
GO

CREATE TABLE dbo.DesechoProduccion (
    Id_DesechoProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Salida date NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Lote varchar(30) NULL,
    Saco varchar(20) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    IExistencia int NOT NULL,
    Folio_Produccion int NULL
)
GO

CREATE TABLE dbo.MermaProduccion (
    Id_DesechoProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Salida date NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Lote varchar(30) NULL,
    Saco varchar(20) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    IExistencia int NOT NULL,
    Folio_Produccion int NULL
)
GO

CREATE TABLE dbo.TraspasosImD (
    Id_DesechoProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Salida date NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Lote varchar(30) NULL,
    Saco varchar(20) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    IExistencia int NOT NULL
)
GO

CREATE TABLE dbo.TraspasosLAB (
    Id_DesechoProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Salida date NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Lote varchar(30) NULL,
    Saco varchar(20) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    IExistencia int NOT NULL
)
GO

CREATE TABLE dbo.DevolucionesProduccion (
    Id_DesechoProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha_Devolucion date NOT NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Lote varchar(30) NULL,
    Saco varchar(20) NULL,
    Libras decimal(18,4) NOT NULL DEFAULT 0,
    IExistencia int NOT NULL
)
GO

CREATE TABLE dbo.Entradas (
    Id_Entrada int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Entrada int NOT NULL,
    Fecha date NOT NULL,
    Concepto varchar(100) NULL,
    Proveedor varchar(150) NULL,
    Semana int NOT NULL DEFAULT 0,
    Almacen varchar(50) NULL,
    Estatus int NOT NULL DEFAULT 0,
    Tipo_Proveedor varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_Entradas (
    Id_DetalleEntrada int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Entrada int NOT NULL,
    Id_Producto int NOT NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    CantidadKg decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL,
    NoSaco varchar(20) NULL,
    Bin varchar(30) NULL,
    CantidadLbs decimal(18,4) NOT NULL DEFAULT 0,
    Id_Entrada int NULL,
    Id_Existencia int NULL,
    Devolucion decimal(18,4) NOT NULL DEFAULT 0,
    Desecho decimal(18,4) NOT NULL DEFAULT 0,
    Merma decimal(18,4) NOT NULL DEFAULT 0,
    Total decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad_Restante decimal(18,4) NOT NULL DEFAULT 0,
    Rendimiento_Tot decimal(18,4) NOT NULL DEFAULT 0,
    Estatus int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_EntradasDOS (
    Id_DetalleEntrada int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Entrada int NOT NULL,
    Id_Producto int NOT NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    CantidadKg decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL
)
GO

CREATE TABLE dbo.Salidas (
    Id_Salida int NOT NULL PRIMARY KEY,
    Concepto varchar(100) NULL,
    Fecha date NOT NULL,
    Estatus int NOT NULL DEFAULT 0,
    Almacen varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_Salidas (
    Id_Salida int NOT NULL,
    Id_Producto int NOT NULL,
    CantidadLbs decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL,
    Estatus int NOT NULL DEFAULT 0,
    CantidadKGPzas decimal(18,4) NOT NULL DEFAULT 0,
    Id_Existencia int NULL,
    NoSaco varchar(20) NULL
)
GO

CREATE TABLE dbo.Salidas_DOS (
    Id_SalidaDOS int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL,
    Fecha date NOT NULL,
    Concepto varchar(100) NULL,
    Estatus int NOT NULL DEFAULT 0,
    Almacen varchar(50) NULL
)
GO

CREATE TABLE dbo.Detalle_SalidasDOS (
    Id_DetalleSalidaDOS int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Salida int NOT NULL,
    Id_Producto int NOT NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Desecho decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(30) NULL
)
GO

-- Purchases imported from the commercial system, and stock layers -----------------

CREATE TABLE dbo.Compras (
    Id_Compra int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Fecha date NOT NULL,
    Tipo_Compra varchar(100) NULL,
    Serie varchar(20) NULL,
    Folio int NOT NULL,
    Id_Proveedor int NULL,
    Proveedor varchar(150) NULL,
    Neto decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_Compra (
    Id_DetalleCompra int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Compra int NOT NULL,
    Codigo_producto varchar(30) NULL,
    Producto varchar(150) NULL,
    Cantidad decimal(18,4) NOT NULL DEFAULT 0,
    Id_UnidadMedida int NULL,
    Precio decimal(18,4) NOT NULL DEFAULT 0,
    Neto decimal(18,4) NOT NULL DEFAULT 0,
    Impuesto decimal(18,4) NOT NULL DEFAULT 0,
    Total decimal(18,4) NOT NULL DEFAULT 0,
    Lote varchar(50) NULL,
    Ubicacion varchar(100) NULL,
    Fecha_Caducidad date NULL
)
GO

CREATE TABLE dbo.Existencia_CapasProducto (
    Id_Capa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Almacen int NULL,
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    Fecha date NULL,
    TipoCapa varchar(30) NULL,
    Lote varchar(50) NULL,
    FechaCaducidad date NULL,
    Existencia decimal(18,4) NOT NULL DEFAULT 0,
    Costo decimal(18,4) NOT NULL DEFAULT 0,
    EstatusDistribuir int NOT NULL DEFAULT 0,
    Id_DetalleCompra int NULL
)
GO

CREATE TABLE dbo.Capa_Producto (
    Id_Capa int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_ExistenciaCapa int NOT NULL,
    Cantidad decimal(18,2) NOT NULL DEFAULT 0
)
GO

-- Maintenance and fruit requirement -------------------------------------------------

CREATE TABLE dbo.Mantenimiento_Correctivo (
    Id_Mantenimiento_Correctivo int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio_Mantenimiento int NOT NULL,
    Fecha date NOT NULL,
    Fecha_Entrega varchar(20) NOT NULL DEFAULT '',
    Solicita varchar(100) NOT NULL DEFAULT '',
    Id_Departamento int NOT NULL DEFAULT 0,
    Equipo varchar(100) NOT NULL DEFAULT '',
    Lugar_Correcion varchar(100) NOT NULL DEFAULT '',
    Motivo_Correcion varchar(500) NOT NULL DEFAULT '',
    Hora_Inicio varchar(20) NOT NULL DEFAULT '',
    Hora_Fin varchar(20) NOT NULL DEFAULT '',
    Descripcion_Trabajo varchar(500) NOT NULL DEFAULT '',
    Arreglo varchar(100) NOT NULL DEFAULT '',
    Descripcion_Arreglo varchar(500) NOT NULL DEFAULT '',
    Fecha_Arreglo varchar(20) NOT NULL DEFAULT '',
    Herramienta_Proceso varchar(20) NOT NULL DEFAULT '',
    Otras varchar(100) NOT NULL DEFAULT '',
    Entrada_Salida varchar(20) NOT NULL DEFAULT '',
    Cantidad_Faltante varchar(20) NOT NULL DEFAULT '',
    Piezas_Faltantes varchar(20) NOT NULL DEFAULT '',
    Piezas_Sueltas varchar(20) NOT NULL DEFAULT '',
    Limpieza_Posterior varchar(20) NOT NULL DEFAULT '',
    Entrega_Revision varchar(20) NOT NULL DEFAULT '',
    Acciones_Correctivas varchar(500) NOT NULL DEFAULT '',
    Observaciones varchar(500) NOT NULL DEFAULT '',
    Estatus varchar(20) NOT NULL DEFAULT ''
)
GO

CREATE TABLE dbo.Requerimiento_Fruta (
    Id_RequerimientoFruta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Folio int NOT NULL DEFAULT 0,
    Fecha date NOT NULL,
    NumerosPedidos varchar(500) NULL,
    Fruta_Total decimal(18,4) NOT NULL DEFAULT 0,
    Fruta_Total_Verde decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Detalle_RequerimientoFruta (
    Id_DetalleRequerimientoFruta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_RequerimientoFruta int NOT NULL,
    Id_Formula int NOT NULL,
    Id_Presentacion int NOT NULL,
    Presentacion varchar(100) NULL,
    Total decimal(18,4) NOT NULL DEFAULT 0,
    Configuracion decimal(18,4) NOT NULL DEFAULT 0,
    Piezas_Requeridas decimal(18,4) NOT NULL DEFAULT 0,
    Piezas_Totales decimal(18,4) NOT NULL DEFAULT 0,
    Ciclos decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Requeridas decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje_Reproceso decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Reproceso decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje_Fruta decimal(18,4) NOT NULL DEFAULT 0,
    Libras_Pulpa decimal(18,4) NOT NULL DEFAULT 0,
    Lb_Pulpa_R decimal(18,4) NOT NULL DEFAULT 0,
    Kg_Pulpa decimal(18,4) NOT NULL DEFAULT 0,
    Porcentaje_Rendimiento decimal(18,4) NOT NULL DEFAULT 0,
    Fruta_Req_Kg decimal(18,4) NOT NULL DEFAULT 0,
    Orden int NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.Caja_RequerimientoFruta (
    Id_CajaRequerimientoFruta int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_DetalleRequerimientoFruta int NOT NULL,
    NumCaja varchar(20) NOT NULL,
    CantidadCaja decimal(18,4) NOT NULL DEFAULT 0
)
GO

-- Quality laboratory ------------------------------------------------------------------

CREATE TABLE dbo.LAB_Produccion (
    IdProduccionLab int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    FechaProduccion date NOT NULL,
    FirmezaPromedio decimal(18,2) NULL,
    TemperaturaPromedio decimal(18,2) NULL
)
GO

CREATE TABLE dbo.LAB_DetalleProduccion (
    IdDetalleProduccion int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdProduccion int NOT NULL,
    IdPresentacion int NULL,
    Lote int NULL,
    Relacion int NULL,
    NoRegistro int NOT NULL,
    Mezcladora int NULL,
    HoraInicioFQ datetime NULL,
    HoraFinFQ datetime NULL,
    Viscosidad decimal(18,2) NULL,
    Apariencia bit NULL,
    Olor bit NULL,
    Sabor bit NULL,
    Textura bit NULL,
    Tupo int NULL,
    Cascara int NULL,
    Semilla int NULL,
    Observaciones varchar(500) NULL,
    Aceite decimal(18,2) NULL,
    MateriaSeca decimal(18,2) NULL,
    Ajustado bit NULL,
    IsDisabled bit NULL
)
GO

CREATE TABLE dbo.LAB_FisicoQuimico (
    IdRegistro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_DetallePresentacionProduccion int NOT NULL,
    Tipo varchar(10) NOT NULL,
    Valor decimal(18,4) NOT NULL
)
GO

CREATE TABLE dbo.LAB_Baader (
    IdBaader int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Id_Produccion int NOT NULL,
    Hora datetime NOT NULL,
    Ph1 decimal(18,2) NULL,
    Temperatura1 decimal(18,2) NULL,
    MateriaSeca1 decimal(18,2) NULL,
    MateriaIntrinseca1 int NULL,
    Ph2 decimal(18,2) NULL,
    Temperatura2 decimal(18,2) NULL,
    MateriaSeca2 decimal(18,2) NULL,
    MateriaIntrinseca2 int NULL
)
GO

CREATE TABLE dbo.LAB_AceiteMateriaSeca (
    Id_AceiteMateriaSeca int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MateriaSeca decimal(18,2) NOT NULL,
    Aceite decimal(18,2) NOT NULL
)
GO

-- Table types ---------------------------------------------------------------------

CREATE TYPE dbo.TT_LotesFormulas AS TABLE (
    Id_Formula int NOT NULL,
    LoteTapa varchar(50) NULL,
    LoteFajilla varchar(50) NULL,
    LoteEtiquetaLateral varchar(50) NULL,
    LoteEtiquetaTapa varchar(50) NULL
)
GO

CREATE TYPE dbo.FQType AS TABLE (
    Fecha datetime NULL,
    Presentacion varchar(150) NULL,
    Lote int NULL,
    HoraInicioFQ datetime NULL,
    Ph decimal(18,4) NULL,
    Sal decimal(18,4) NULL,
    Trozo decimal(18,4) NULL,
    Viscosidad int NULL,
    MateriaSeca decimal(18,4) NULL,
    Aceite decimal(18,4) NULL,
    Apariencia bit NULL,
    Olor bit NULL,
    Sabor bit NULL,
    Textura bit NULL,
    Tupo int NULL,
    Cascara int NULL,
    Semilla int NULL,
    HoraFinFQ datetime NULL,
    Ajustado bit NULL
)
GO

-- Stored procedures -----------------------------------------------------------------

-- FrmTraspasos: transfers of one stock lot. @tipo is the combo text:
-- LABORATORIO, '1 + D' (I+D), DESECHO or MERMA.
CREATE PROCEDURE dbo.sp_GetTraspasos
    @idProducto int,
    @idExistencia int,
    @dateStart date,
    @dateEnd date,
    @tipo varchar(20)
AS
BEGIN
    SET NOCOUNT ON
    SELECT Id_DesechoProduccion AS ID, Fecha_Salida AS Fecha, Id_Producto, IExistencia, @tipo AS Tipo,
           Producto, Lote, Saco, Libras
    FROM dbo.TraspasosLAB
    WHERE @tipo = 'LABORATORIO' AND Id_Producto = @idProducto AND IExistencia = @idExistencia
      AND Fecha_Salida BETWEEN @dateStart AND @dateEnd
    UNION ALL
    SELECT Id_DesechoProduccion, Fecha_Salida, Id_Producto, IExistencia, @tipo, Producto, Lote, Saco, Libras
    FROM dbo.TraspasosImD
    WHERE @tipo = '1 + D' AND Id_Producto = @idProducto AND IExistencia = @idExistencia
      AND Fecha_Salida BETWEEN @dateStart AND @dateEnd
    UNION ALL
    SELECT Id_DesechoProduccion, Fecha_Salida, Id_Producto, IExistencia, @tipo, Producto, Lote, Saco, Libras
    FROM dbo.DesechoProduccion
    WHERE @tipo = 'DESECHO' AND Id_Producto = @idProducto AND IExistencia = @idExistencia
      AND Fecha_Salida BETWEEN @dateStart AND @dateEnd
    UNION ALL
    SELECT Id_DesechoProduccion, Fecha_Salida, Id_Producto, IExistencia, @tipo, Producto, Lote, Saco, Libras
    FROM dbo.MermaProduccion
    WHERE @tipo = 'MERMA' AND Id_Producto = @idProducto AND IExistencia = @idExistencia
      AND Fecha_Salida BETWEEN @dateStart AND @dateEnd
    ORDER BY Fecha, ID
END
GO

-- FrmTraspasos: undoes one transfer written by FrmLotes. The pounds go back to the
-- source lot; for I+D and LABORATORIO they also leave the lot the transfer created.
CREATE PROCEDURE dbo.sp_DevolucionTraspaso
    @idTraspaso int,
    @libras decimal(18,4),
    @idExistencia int,
    @tipo varchar(20)
AS
BEGIN
    SET NOCOUNT ON
    IF EXISTS (SELECT Id_DesechoProduccion FROM dbo.TraspasosLAB WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'LABORATORIO'
               UNION ALL
               SELECT Id_DesechoProduccion FROM dbo.TraspasosImD WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = '1 + D'
               UNION ALL
               SELECT Id_DesechoProduccion FROM dbo.DesechoProduccion WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'DESECHO'
               UNION ALL
               SELECT Id_DesechoProduccion FROM dbo.MermaProduccion WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'MERMA')
    BEGIN
        UPDATE dbo.Existencias
        SET Existencia = Existencia + @libras, ExistenciaKGS = ExistenciaKGS + @libras * 0.4536
        WHERE Id_Existencia = @idExistencia

        UPDATE dbo.Existencias
        SET Existencia = Existencia - @libras, ExistenciaKGS = ExistenciaKGS - @libras * 0.4536
        WHERE Id_Existencia IN (SELECT Existencia_Generada FROM dbo.Historial_Traspasos
                                WHERE Id_Traspaso = @idTraspaso
                                  AND ((Destino = 'LABORATORIO' AND @tipo = 'LABORATORIO') OR (Destino = 'I+D' AND @tipo = '1 + D')))

        DELETE FROM dbo.Historial_Traspasos
        WHERE Id_Traspaso = @idTraspaso
          AND ((Destino = 'LABORATORIO' AND @tipo = 'LABORATORIO') OR (Destino = 'I+D' AND @tipo = '1 + D')
               OR (Destino = 'DESECHO' AND @tipo = 'DESECHO') OR (Destino = 'MERMA' AND @tipo = 'MERMA'))

        DELETE FROM dbo.TraspasosLAB WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'LABORATORIO'
        DELETE FROM dbo.TraspasosImD WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = '1 + D'
        DELETE FROM dbo.DesechoProduccion WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'DESECHO'
        DELETE FROM dbo.MermaProduccion WHERE Id_DesechoProduccion = @idTraspaso AND @tipo = 'MERMA'

        SELECT CAST(1 AS bit) AS Result, 'Traspaso devuelto' AS SqlMessage
    END
    ELSE
        SELECT CAST(0 AS bit) AS Result, 'El traspaso no existe' AS SqlMessage
END
GO

-- FrmReporteMuestrasRetencion: samples kept from finished product.
-- Columns: id, entry date, lot, presentation, pieces, expiry, description.
CREATE PROCEDURE dbo.sp_GetMuestrasRetencion
    @dateStart date,
    @dateEnd date
AS
BEGIN
    SET NOCOUNT ON
    SELECT M.Id_Muestra, M.Fecha, M.Lote, M.Presentacion, M.Piezas, EL.FCaducidad, DPP.Formula AS Descripcion
    FROM dbo.Piezas_Muestra M
    LEFT JOIN dbo.Envazado_Lotes EL ON EL.Id_Envasado = M.Id_Envasado
    LEFT JOIN dbo.Detalle_PresentacionesProduccion DPP ON DPP.Id_DetallePresentacionProduccion = EL.Id_PresentacionProduccion
    WHERE M.Fecha BETWEEN @dateStart AND @dateEnd
    ORDER BY M.Fecha, M.Lote
END
GO

-- FrmDisposicionProductoCalidad: finished product sent to waste.
-- Columns: product, lot, pieces, pounds, exit folio (none NULL).
CREATE PROCEDURE dbo.sp_GetDisposicionProductoCalidad
    @dateStart date,
    @dateEnd date
AS
BEGIN
    SET NOCOUNT ON
    SELECT ISNULL(D.Producto, '') AS Producto, ISNULL(D.Lote, '') AS Lote, D.Piezas AS Cantidad,
           D.Libras AS Libras, S.Folio AS Folio
    FROM dbo.SalidaPTDesecho S
    INNER JOIN dbo.Detalle_SalidaPTDesecho D ON D.Id_SalidaPTDesecho = S.Id_SalidaPTDesecho
    WHERE S.Fecha BETWEEN @dateStart AND @dateEnd
    ORDER BY S.Fecha, S.Folio
END
GO

-- LotesMateriales: the four material lots of every presentation of each formula.
CREATE PROCEDURE dbo.SP_GuardarLotesFormulas
    @Tabla dbo.TT_LotesFormulas READONLY
AS
BEGIN
    SET NOCOUNT ON
    UPDATE dbo.Catalogo_Presentaciones
    SET LoteTapa = (SELECT T.LoteTapa FROM @Tabla T WHERE T.Id_Formula = Catalogo_Presentaciones.Id_Paquete),
        LoteFajilla = (SELECT T.LoteFajilla FROM @Tabla T WHERE T.Id_Formula = Catalogo_Presentaciones.Id_Paquete),
        LoteEtiquetaLateral = (SELECT T.LoteEtiquetaLateral FROM @Tabla T WHERE T.Id_Formula = Catalogo_Presentaciones.Id_Paquete),
        LoteEtiquetaTapa = (SELECT T.LoteEtiquetaTapa FROM @Tabla T WHERE T.Id_Formula = Catalogo_Presentaciones.Id_Paquete)
    WHERE Id_Paquete IN (SELECT Id_Formula FROM @Tabla)
END
GO

-- LAB_ListadoProduccion: lab production days with their pH range.
CREATE PROCEDURE dbo.LAB_GetProduccion
    @fechaInicial date,
    @fechaFinal date
AS
BEGIN
    SET NOCOUNT ON
    SELECT P.FechaProduccion, P.IdProduccionLab, P.FirmezaPromedio, P.TemperaturaPromedio,
           (SELECT MAX(FQ.Valor) FROM dbo.LAB_FisicoQuimico FQ
            INNER JOIN dbo.LAB_DetalleProduccion DP ON DP.IdDetalleProduccion = FQ.Id_DetallePresentacionProduccion
            WHERE DP.IdProduccion = P.IdProduccionLab AND FQ.Tipo = 'PH' AND ISNULL(DP.IsDisabled, 0) = 0) AS PhMax,
           (SELECT MIN(FQ.Valor) FROM dbo.LAB_FisicoQuimico FQ
            INNER JOIN dbo.LAB_DetalleProduccion DP ON DP.IdDetalleProduccion = FQ.Id_DetallePresentacionProduccion
            WHERE DP.IdProduccion = P.IdProduccionLab AND FQ.Tipo = 'PH' AND ISNULL(DP.IsDisabled, 0) = 0) AS PhMin
    FROM dbo.LAB_Produccion P
    WHERE P.FechaProduccion BETWEEN @fechaInicial AND @fechaFinal
    ORDER BY P.FechaProduccion
END
GO

-- LAB_FisicoQuimico: the details of one lab day, with the latest PH, SAL and TROZO
-- reading, sensory checks as 'OK', total time hh:mm, number of adjustments and a
-- 0/1 non-compliance flag (a sensory check marked as failed). Disabled rows are left out.
CREATE PROCEDURE dbo.LAB_GetDetalleProduccion
    @idProduccion int
AS
BEGIN
    SET NOCOUNT ON
    SELECT DP.IdDetalleProduccion, DP.NoRegistro, DP.Relacion,
           CP.Descripcion + ' : ' + CP.Codigo_Presentacion AS Presentacion,
           DP.IdPresentacion, DP.Lote, DP.Mezcladora, DP.HoraInicioFQ,
           (SELECT F.Valor FROM dbo.LAB_FisicoQuimico F WHERE F.IdRegistro =
               (SELECT MAX(F2.IdRegistro) FROM dbo.LAB_FisicoQuimico F2
                WHERE F2.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F2.Tipo = 'PH')) AS Ph,
           (SELECT F.Valor FROM dbo.LAB_FisicoQuimico F WHERE F.IdRegistro =
               (SELECT MAX(F2.IdRegistro) FROM dbo.LAB_FisicoQuimico F2
                WHERE F2.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F2.Tipo = 'SAL')) AS Sal,
           (SELECT F.Valor FROM dbo.LAB_FisicoQuimico F WHERE F.IdRegistro =
               (SELECT MAX(F2.IdRegistro) FROM dbo.LAB_FisicoQuimico F2
                WHERE F2.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F2.Tipo = 'TROZO')) AS Trozo,
           DP.Viscosidad, DP.MateriaSeca, DP.Aceite,
           CASE WHEN DP.Apariencia = 1 THEN 'OK' ELSE '' END AS Apariencia,
           CASE WHEN DP.Olor = 1 THEN 'OK' ELSE '' END AS Olor,
           CASE WHEN DP.Sabor = 1 THEN 'OK' ELSE '' END AS Sabor,
           CASE WHEN DP.Textura = 1 THEN 'OK' ELSE '' END AS Textura,
           DP.Tupo, DP.Cascara, DP.Semilla, DP.HoraFinFQ,
           CASE WHEN DP.HoraInicioFQ IS NULL OR DP.HoraFinFQ IS NULL THEN ''
                ELSE RIGHT('0' + CAST(DATEDIFF(MINUTE, DP.HoraInicioFQ, DP.HoraFinFQ) / 60 AS varchar(5)), 2) + ':'
                   + RIGHT('0' + CAST(DATEDIFF(MINUTE, DP.HoraInicioFQ, DP.HoraFinFQ) % 60 AS varchar(5)), 2) END AS TiempoTotal,
           (SELECT COUNT(*) - COUNT(DISTINCT F.Tipo) FROM dbo.LAB_FisicoQuimico F
            WHERE F.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion)
             + CASE WHEN DP.Ajustado = 1 THEN 1 ELSE 0 END AS Ajustado,
           DP.Observaciones,
           CASE WHEN DP.Apariencia = 0 OR DP.Olor = 0 OR DP.Sabor = 0 OR DP.Textura = 0 THEN 1 ELSE 0 END AS Incumplimiento
    FROM dbo.LAB_DetalleProduccion DP
    LEFT JOIN dbo.Catalogo_Presentaciones CP ON CP.Id_Presentacion = DP.IdPresentacion
    WHERE DP.IdProduccion = @idProduccion AND ISNULL(DP.IsDisabled, 0) = 0
    ORDER BY DP.NoRegistro
END
GO

-- LAB_FisicoQuimico: adds a PH, SAL or TROZO reading. A detail linked to another one
-- (@idRelacion = that detail's NoRegistro) stores the reading on the linked detail,
-- where the form reads it back.
CREATE PROCEDURE dbo.LAB_InsertFQ
    @valor decimal(18,4),
    @idDetalleProduccion int,
    @idProduccion int,
    @tipo varchar(10),
    @idRelacion int
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.LAB_FisicoQuimico (Id_DetallePresentacionProduccion, Tipo, Valor)
    SELECT ISNULL((SELECT MAX(DP.IdDetalleProduccion) FROM dbo.LAB_DetalleProduccion DP
                   WHERE DP.IdProduccion = @idProduccion AND DP.NoRegistro = @idRelacion AND @idRelacion <> 0),
                  @idDetalleProduccion),
           @tipo, @valor
END
GO

CREATE PROCEDURE dbo.LAB_DeleteFQ
    @idRegistro int,
    @idDetalleProduccion int,
    @tipo varchar(10),
    @idProduccion int,
    @idRelacion int
AS
BEGIN
    SET NOCOUNT ON
    DELETE FROM dbo.LAB_FisicoQuimico WHERE IdRegistro = @idRegistro AND Tipo = @tipo
END
GO

-- LAB_FisicoQuimico: one sheet of the lab workbook. Creates the missing production
-- days, the details not loaded yet (same day, lot and start time) and their readings.
CREATE PROCEDURE dbo.LAB_ImportExcel
    @Datos dbo.FQType READONLY
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.LAB_Produccion (FechaProduccion, FirmezaPromedio, TemperaturaPromedio)
    SELECT DISTINCT CAST(D.Fecha AS date), 0, 0
    FROM @Datos D
    WHERE D.Fecha IS NOT NULL
      AND NOT EXISTS (SELECT IdProduccionLab FROM dbo.LAB_Produccion P WHERE P.FechaProduccion = CAST(D.Fecha AS date))

    INSERT INTO dbo.LAB_DetalleProduccion (IdProduccion, IdPresentacion, Lote, Relacion, NoRegistro, HoraInicioFQ, HoraFinFQ,
        Viscosidad, MateriaSeca, Aceite, Apariencia, Olor, Sabor, Textura, Tupo, Cascara, Semilla, Ajustado)
    SELECT P.IdProduccionLab,
           (SELECT MAX(CP.Id_Presentacion) FROM dbo.Catalogo_Presentaciones CP
            WHERE CP.Codigo_Presentacion = D.Presentacion OR CP.Descripcion = D.Presentacion),
           D.Lote, 0,
           (SELECT COUNT(*) FROM dbo.LAB_DetalleProduccion X WHERE X.IdProduccion = P.IdProduccionLab)
             + ROW_NUMBER() OVER (PARTITION BY P.IdProduccionLab ORDER BY D.HoraInicioFQ, D.Lote),
           D.HoraInicioFQ, D.HoraFinFQ, D.Viscosidad, D.MateriaSeca, D.Aceite,
           D.Apariencia, D.Olor, D.Sabor, D.Textura, D.Tupo, D.Cascara, D.Semilla, D.Ajustado
    FROM @Datos D
    INNER JOIN dbo.LAB_Produccion P ON P.FechaProduccion = CAST(D.Fecha AS date)
    WHERE D.Fecha IS NOT NULL
      AND NOT EXISTS (SELECT IdDetalleProduccion FROM dbo.LAB_DetalleProduccion E
                      WHERE E.IdProduccion = P.IdProduccionLab AND E.Lote = D.Lote AND E.HoraInicioFQ = D.HoraInicioFQ)

    INSERT INTO dbo.LAB_FisicoQuimico (Id_DetallePresentacionProduccion, Tipo, Valor)
    SELECT DP.IdDetalleProduccion, 'PH', D.Ph
    FROM @Datos D
    INNER JOIN dbo.LAB_Produccion P ON P.FechaProduccion = CAST(D.Fecha AS date)
    INNER JOIN dbo.LAB_DetalleProduccion DP ON DP.IdProduccion = P.IdProduccionLab AND DP.Lote = D.Lote AND DP.HoraInicioFQ = D.HoraInicioFQ
    WHERE D.Ph <> 0
      AND NOT EXISTS (SELECT IdRegistro FROM dbo.LAB_FisicoQuimico F WHERE F.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F.Tipo = 'PH')

    INSERT INTO dbo.LAB_FisicoQuimico (Id_DetallePresentacionProduccion, Tipo, Valor)
    SELECT DP.IdDetalleProduccion, 'SAL', D.Sal
    FROM @Datos D
    INNER JOIN dbo.LAB_Produccion P ON P.FechaProduccion = CAST(D.Fecha AS date)
    INNER JOIN dbo.LAB_DetalleProduccion DP ON DP.IdProduccion = P.IdProduccionLab AND DP.Lote = D.Lote AND DP.HoraInicioFQ = D.HoraInicioFQ
    WHERE D.Sal <> 0
      AND NOT EXISTS (SELECT IdRegistro FROM dbo.LAB_FisicoQuimico F WHERE F.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F.Tipo = 'SAL')

    INSERT INTO dbo.LAB_FisicoQuimico (Id_DetallePresentacionProduccion, Tipo, Valor)
    SELECT DP.IdDetalleProduccion, 'TROZO', D.Trozo
    FROM @Datos D
    INNER JOIN dbo.LAB_Produccion P ON P.FechaProduccion = CAST(D.Fecha AS date)
    INNER JOIN dbo.LAB_DetalleProduccion DP ON DP.IdProduccion = P.IdProduccionLab AND DP.Lote = D.Lote AND DP.HoraInicioFQ = D.HoraInicioFQ
    WHERE D.Trozo <> 0
      AND NOT EXISTS (SELECT IdRegistro FROM dbo.LAB_FisicoQuimico F WHERE F.Id_DetallePresentacionProduccion = DP.IdDetalleProduccion AND F.Tipo = 'TROZO')
END
GO

-- Seed rows: data the program reads and no screen writes ---------------------------

INSERT INTO dbo.Folios (Folio_Entradas, Folio_Pedidos, Folio_Manifiesto, Folio_Reciba, Folio_Batch, Folio_Pallet,
    Folio_Caja, Folio_SalidaManifiesto, Folio_Salidas, Folio_Corrida, Folio_LotificacionProceso,
    Folio_MantenimientoCorrectivo, Folio_RequerimientoFruta, Folio_SalidaDesecho, Folio_SalidaPT, Folio_TraspasosPT,
    Folio_SalidaPTDesecho, Folio_SalidaPTReproceso, Folio_SalidaPTPulpa)
VALUES (0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 0)
GO

INSERT INTO dbo.Folios_Catalogos (Folio_ActivoF) VALUES (0)
GO

INSERT INTO dbo.Registro (Razon_Social, RFC, IMMEX, Representante_Legal, Calle, Colonia, CP, Pais, Ciudad, Estado, Clave_Activacion, Telefono)
VALUES ('EMPRESA EJEMPLO', 'XAXX010101000', '', '', '', '', '', 'MEXICO', '', 'MICHOACAN', '', '')
GO

INSERT INTO dbo.Catalogo_Departamentos (Id_Departamento, Departamento, Personal_Encargado, Id_TrabajadorRes, Tipo_Departamento, Objetivo, Calificacion, Nombre_Departamento) VALUES
(1, 'ADMINISTRACION', NULL, NULL, 'ADMINISTRATIVO', NULL, NULL, 'ADMINISTRACION'),
(2, 'PRODUCCION', NULL, NULL, 'OPERATIVO', NULL, NULL, 'PRODUCCION'),
(3, 'CALIDAD', NULL, NULL, 'OPERATIVO', NULL, NULL, 'CALIDAD'),
(4, 'INOCUIDAD', NULL, NULL, 'OPERATIVO', NULL, NULL, 'INOCUIDAD'),
(5, 'MANTENIMIENTO', NULL, NULL, 'OPERATIVO', NULL, NULL, 'MANTENIMIENTO'),
(6, 'ALMACEN', NULL, NULL, 'OPERATIVO', NULL, NULL, 'ALMACEN'),
(7, 'EMBARQUES', NULL, NULL, 'OPERATIVO', NULL, NULL, 'EMBARQUES'),
(18, 'VIGILANCIA', NULL, NULL, 'OPERATIVO', NULL, NULL, 'VIGILANCIA')
GO

INSERT INTO dbo.Catalogo_Estados (Id_Estado, Nombre_Estado) VALUES
(1, 'AGUASCALIENTES'), (2, 'BAJA CALIFORNIA'), (3, 'BAJA CALIFORNIA SUR'), (4, 'CAMPECHE'),
(5, 'COAHUILA'), (6, 'COLIMA'), (7, 'CHIAPAS'), (8, 'CHIHUAHUA'), (9, 'CIUDAD DE MEXICO'),
(10, 'DURANGO'), (11, 'GUANAJUATO'), (12, 'GUERRERO'), (13, 'HIDALGO'), (14, 'JALISCO'),
(15, 'ESTADO DE MEXICO'), (16, 'MICHOACAN'), (17, 'MORELOS'), (18, 'NAYARIT'), (19, 'NUEVO LEON'),
(20, 'OAXACA'), (21, 'PUEBLA'), (22, 'QUERETARO'), (23, 'QUINTANA ROO'), (24, 'SAN LUIS POTOSI'),
(25, 'SINALOA'), (26, 'SONORA'), (27, 'TABASCO'), (28, 'TAMAULIPAS'), (29, 'TLAXCALA'),
(30, 'VERACRUZ'), (31, 'YUCATAN'), (32, 'ZACATECAS')
GO

SET IDENTITY_INSERT dbo.Catalogo_UnidadMedida ON
GO
INSERT INTO dbo.Catalogo_UnidadMedida (Id_UnidadMedida, Unidad_Medida, Abreviacion_UnidadMedida) VALUES
(1, 'PIEZAS', 'PZ'), (2, 'KILOGRAMOS', 'KG'), (5, 'ONZAS', 'OZ'), (1002, 'LIBRAS', 'LB')
GO
SET IDENTITY_INSERT dbo.Catalogo_UnidadMedida OFF
GO

SET IDENTITY_INSERT dbo.Catalogo_Productos ON
GO
INSERT INTO dbo.Catalogo_Productos (Id_Producto, Nombre_Producto, Familia_Producto, Calidad_Producto, Id_UnidadMedida, Estatus_Producto, Descripcion_Producto, CodigoInterno, Min, Max)
VALUES (1, 'AGUACATE HASS', 'INGREDIENTES', 'INGREDIENTES', 1002, 'ACTIVO', 'AGUACATE HASS', 'AGH-001', 0, 0)
GO
SET IDENTITY_INSERT dbo.Catalogo_Productos OFF
GO

INSERT INTO dbo.Catalogo_Almacenes (Nombre_Almacen, Tipo_Almacen, Ubicacion_Almacen)
VALUES ('ALMACEN GENERAL', 'GENERAL', 'PLANTA')
GO

INSERT INTO dbo.CantidadporPallet (Producto, Cantidad, TProducto) VALUES
('TERMOGRAFO', 1, 'M. PALETIZADO'),
('CANDADO PARA CONTENEDOR', 1, 'M. PALETIZADO')
GO

INSERT INTO dbo.Catalogo_Monedass (Id_Moneda, Moneda, Pais) VALUES
(1, 'PESO MEXICANO', 'MEXICO'), (2, 'DOLAR AMERICANO', 'ESTADOS UNIDOS')
GO

INSERT INTO dbo.Catalogo_ClasificacionActivos (Id_Clasificacion, Clasificacion) VALUES
(1, 'MAQUINARIA Y EQUIPO'), (2, 'EQUIPO DE COMPUTO'), (3, 'MOBILIARIO Y EQUIPO DE OFICINA'), (4, 'EQUIPO DE TRANSPORTE')
GO

INSERT INTO dbo.LAB_AceiteMateriaSeca (MateriaSeca, Aceite) VALUES
(19.00, 8.00), (20.00, 9.00), (21.00, 10.00), (22.00, 11.00), (23.00, 12.00), (24.00, 13.00),
(25.00, 14.00), (26.00, 15.00), (27.00, 16.00), (28.00, 17.00), (29.00, 18.00), (30.00, 19.00)
GO

DECLARE @inicio date = '2023-01-02'
WHILE @inicio < '2029-01-01'
BEGIN
    INSERT INTO dbo.Dim_Periodos (Fecha_Inicio, Fecha_Fin, Semana, Semana_Agro, Fecha_Inicio2, Fecha_Fin2, SemanaLD)
    VALUES (@inicio, DATEADD(DAY, 6, @inicio), DATEPART(ISO_WEEK, @inicio), DATEPART(ISO_WEEK, @inicio), @inicio, DATEADD(DAY, 6, @inicio), DATEPART(ISO_WEEK, @inicio))
    SET @inicio = DATEADD(DAY, 7, @inicio)
END
GO
