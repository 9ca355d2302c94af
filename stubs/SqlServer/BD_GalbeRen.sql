-- BD_GalbeRen: the 2021 database of GalbeRen, opened by FrmMaterialIngredienteSalida
-- and FrmMaterialIngredienteReproceso when the 2021 year is chosen (conection2021). Same
-- tables as BD_GalbeRen22 with the 2021 differences the reports read: Catalogo_Productos
-- without Min/Max (8 columns) and Reproceso without No_Canasto (17 columns). The loader
-- creates the database named like this file.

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
    CodigoInterno varchar(30) NULL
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
    Id_Material int NULL,
    Cantidad float NULL,
    Id_UnidadMedida int NULL,
    Fajillas int NULL,
    Id_Paquete int NULL,
    Codigo_Presentacion varchar(30) NOT NULL,
    PesoBruto_Cajas decimal(18,4) NULL,
    Presentacion varchar(100) NULL,
    Estatus int NULL,
    VidaUtil int NULL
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

CREATE TABLE dbo.Lotificacion_Materiales (
    Id_LotificacionMateriales int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Lote varchar(20) NULL,
    Id_Producto int NOT NULL,
    Producto varchar(150) NULL,
    Cantidad_Necesaria decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad_Proceso decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad_Faltante decimal(18,4) NOT NULL DEFAULT 0,
    Id_Batch varchar(20) NULL,
    Id_Presentacion varchar(30) NULL,
    Id_PresentacionProduccion int NULL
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
    Libras_Disponibles decimal(18,4) NOT NULL DEFAULT 0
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
    Id_Producto int NULL,
    Producto varchar(150) NULL,
    Motivo varchar(100) NULL,
    Id_PresentacionProduccion int NULL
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
    motivo varchar(100) NULL
)
GO
