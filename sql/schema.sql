-- Esquema del ERP (T-SQL): las tablas y columnas que leen y escriben las pantallas de este programa.

CREATE TABLE Empresas (
    Id_Empresa      VarChar(10)  NOT NULL PRIMARY KEY,
    Nombre          VarChar(100) NOT NULL,
    Domicilio       VarChar(150) NULL,
    CiudadEdoPais   VarChar(150) NULL,
    Rfc             VarChar(13)  NULL,
    Telefono        VarChar(30)  NULL
)
GO

CREATE TABLE Sucursales (
    Id_Empresa      VarChar(10)  NOT NULL,
    Id_Sucursal     VarChar(10)  NOT NULL,
    Nombre          VarChar(60)  NOT NULL,
    PRIMARY KEY (Id_Empresa, Id_Sucursal)
)
GO

-- Autoriza: puede autorizar solicitudes (CargaSupervisores); AutorizaPedidos: también las de
-- PEDIDOS (EsSupervisor). Depto: el departamento cuyas solicitudes autoriza.
CREATE TABLE Gob_Usuarios (
    ID              Int Identity(1,1) NOT NULL PRIMARY KEY,
    Usuario         VarChar(20)  NOT NULL UNIQUE,
    Nombre          VarChar(60)  NOT NULL,
    Correo          VarChar(100) NULL,
    Password        VarChar(30)  NOT NULL DEFAULT '',
    Depto           VarChar(30)  NULL,
    Autoriza        VarChar(2)   NOT NULL DEFAULT 'NO',
    AutorizaPedidos VarChar(2)   NOT NULL DEFAULT 'NO'
)
GO

-- Permisos de supervisor por usuario (frmSupervisor), p. ej. REIMP_PEDSININV.
CREATE TABLE Gob_Permisos (
    Usuario         VarChar(20)  NOT NULL,
    Permiso         VarChar(30)  NOT NULL,
    PRIMARY KEY (Usuario, Permiso)
)
GO

CREATE TABLE Proveedores (
    Id_Empresa      VarChar(10)  NOT NULL,
    Proveedor       VarChar(10)  NOT NULL,
    Nombre          VarChar(100) NOT NULL,
    Rfc             VarChar(13)  NULL,
    Estatus         VarChar(10)  NOT NULL DEFAULT 'NORMAL',
    Tipo            VarChar(10)  NOT NULL DEFAULT 'PROVEEDOR',
    PRIMARY KEY (Id_Empresa, Proveedor)
)
GO

-- Pedidos de compra. Estatus: CAPTURA, ACTUALIZAD, CANCELADO, CANCPOS. TempAutorizado es lo que
-- la lista muestra como Autorizado (PENDIENTE, SI, NO); Id_Autorizacion, la solicitud que lleva.
CREATE TABLE Pedidos (
    Id_Empresa      VarChar(10)   NOT NULL,
    Id_Sucursal     VarChar(10)   NOT NULL,
    Pedido          VarChar(10)   NOT NULL PRIMARY KEY,
    Fecha           DateTime      NOT NULL,
    Tipo            VarChar(10)   NOT NULL,
    Formato         VarChar(20)   NULL,
    Proveedor       VarChar(10)   NOT NULL,
    Id_Cliente      VarChar(10)   NULL,
    LimiteCompras   VarChar(30)   NULL,
    Depto           VarChar(30)   NULL,
    CentroGastos    VarChar(30)   NULL,
    GrupoGastos     VarChar(30)   NULL,
    Id_Comprador    VarChar(20)   NULL,
    Id_Solicita     Int           NULL,
    Solicita        VarChar(60)   NULL,
    Id_Usuario      VarChar(20)   NULL,
    Observ1         VarChar(250)  NULL,
    Observ2         VarChar(250)  NULL,
    Estatus         VarChar(10)   NOT NULL DEFAULT 'CAPTURA',
    EstatusImp      VarChar(2)    NOT NULL DEFAULT 'NO',
    Confirmo        VarChar(10)   NOT NULL DEFAULT 'PENDIENTE',
    TempAccion      VarChar(20)   NULL,
    TempAutorizado  VarChar(10)   NULL,
    Id_Autorizacion Int           NULL,
    CodigoDwh       VarChar(20)   NULL,
    Moneda          VarChar(5)    NOT NULL DEFAULT 'MN',
    AutoNumSuc      VarChar(10)   NULL,
    Movimiento      VarChar(10)   NULL,
    Articulos       Decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad        Decimal(18,4) NOT NULL DEFAULT 0,
    Subtotal        Decimal(18,4) NOT NULL DEFAULT 0,
    Impuestos       Decimal(18,4) NOT NULL DEFAULT 0,
    Total           Decimal(18,4) NOT NULL DEFAULT 0,
    RecArticulos    Decimal(18,4) NOT NULL DEFAULT 0,
    RecCantidad     Decimal(18,4) NOT NULL DEFAULT 0,
    Afectacion      VarChar(20)   NULL,
    Pendiente       Decimal(18,4) NOT NULL DEFAULT 0,
    Costo           Decimal(18,4) NOT NULL DEFAULT 0,
    RecCosto        Decimal(18,4) NOT NULL DEFAULT 0,
    Neto            Decimal(18,4) NOT NULL DEFAULT 0,
    RecNeto         Decimal(18,4) NOT NULL DEFAULT 0,
    ImpIva          Decimal(18,4) NOT NULL DEFAULT 0,
    Fum             DateTime      NULL
)
GO

-- Relación de cada factura (UUID del CFDI) con sus órdenes de compra.
CREATE TABLE rel_pedidos_xml (
    UUID            VarChar(36)  NOT NULL,
    Pedido          VarChar(10)  NOT NULL
)
GO

-- Clasificación de cada artículo por su movimiento, por sucursal (la lee ALM_SP_RPT_CLAS_X_MOV_1).
CREATE TABLE ClasificacionArtxMov (
    Id_Empresa      VarChar(10)   NOT NULL,
    ID_SUCURSAL     VarChar(10)   NOT NULL,
    ARTICULO        VarChar(20)   NOT NULL,
    TIPO            VarChar(5)    NOT NULL,
    CLAVE           VarChar(5)    NOT NULL,
    CLASIFICACION   VarChar(30)   NOT NULL,
    ARANCEL         VarChar(20)   NULL,
    NOMBRE          VarChar(100)  NOT NULL,
    DIVISION        VarChar(30)   NULL,
    DEPTO           VarChar(30)   NULL,
    FAMILIA         VarChar(30)   NULL,
    UNIDADVTA       VarChar(10)   NULL,
    EXISTENCIA      Decimal(18,4) NOT NULL DEFAULT 0,
    COSTO_MN        Decimal(18,4) NOT NULL DEFAULT 0,
    COSTO_USD       Decimal(18,4) NOT NULL DEFAULT 0,
    ULT_COSTO       Decimal(18,4) NOT NULL DEFAULT 0,
    COSTO_PROM      Decimal(18,4) NOT NULL DEFAULT 0,
    NUM_FACT        Decimal(18,4) NOT NULL DEFAULT 0,
    UNI_FACT        Decimal(18,4) NOT NULL DEFAULT 0,
    NUM_DEVO        Decimal(18,4) NOT NULL DEFAULT 0,
    UNI_DEVO        Decimal(18,4) NOT NULL DEFAULT 0,
    NUM_CANC        Decimal(18,4) NOT NULL DEFAULT 0,
    UNI_CANC        Decimal(18,4) NOT NULL DEFAULT 0,
    ULT_ENT         VarChar(20)   NULL,
    FEC_ENT         VarChar(10)   NULL,
    ULT_FAC         VarChar(20)   NULL,
    FEC_FAC         VarChar(10)   NULL,
    PRIMARY KEY (Id_Empresa, ID_SUCURSAL, ARTICULO)
)
GO

-- Renglones de servicio de un pedido sin inventario.
CREATE TABLE PedidoServicios (
    Id_Empresa      VarChar(10)   NOT NULL,
    Pedido          VarChar(10)   NOT NULL,
    Renglon         Int           NOT NULL,
    Concepto        VarChar(250)  NOT NULL,
    Id_Sucursal1    VarChar(10)   NULL,
    Pedida          Decimal(18,4) NOT NULL DEFAULT 0,
    Costo           Decimal(18,4) NOT NULL DEFAULT 0,
    ImpIva          Decimal(18,4) NOT NULL DEFAULT 0,
    Descto          Decimal(18,4) NOT NULL DEFAULT 0,
    CostoNeto       Decimal(18,4) NOT NULL DEFAULT 0,
    Recibida        Decimal(18,4) NOT NULL DEFAULT 0,
    CantPendiente   Decimal(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (Pedido, Renglon)
)
GO

-- Solicitudes de autorización de pedidos. Autorizado: PENDIENTE, AUTORIZADO, RECHAZADO;
-- id_autoriza: el usuario (Gob_Usuarios.ID) que la autoriza; Autoriza, su nombre. Tabla y
-- TipoAutorizacion dicen qué se pide (p. ej. Pedidos / ACTUALIZAR); Concepto es su asunto.
CREATE TABLE comhistorialAutorizaciones (
    id_autorizacion    Int Identity(1,1) NOT NULL PRIMARY KEY,
    id_empresa         VarChar(10)   NOT NULL,
    Id_Sucursal        VarChar(10)   NULL,
    Pedido             VarChar(10)   NOT NULL,
    FechaSolicitud     DateTime      NOT NULL,
    id_Solicita        Int           NULL,
    id_autoriza        Int           NULL,
    Autoriza           VarChar(60)   NULL,
    Autorizado         VarChar(10)   NOT NULL DEFAULT 'PENDIENTE',
    EstatusAutorizacion VarChar(10)  NOT NULL DEFAULT 'ACTIVA',
    FechaAutorizacion  DateTime      NULL,
    TipoAutorizacion   VarChar(20)   NULL,
    Tabla              VarChar(30)   NULL,
    Documento          VarChar(20)   NULL,
    Id_Proveedor       VarChar(10)   NULL,
    Total              VarChar(20)   NULL,
    DeptoAutoriza      VarChar(30)   NULL,
    Concepto           VarChar(250)  NULL
)
GO

-- Movimientos contables (pólizas); Referencia lleva el documento de origen, p. ej. el pedido.
CREATE TABLE CtbMovimientos (
    Id_Empresa      VarChar(10)   NOT NULL,
    Poliza          VarChar(15)   NOT NULL,
    Fecha           DateTime      NOT NULL,
    Cuenta          VarChar(30)   NOT NULL,
    Concepto        VarChar(100)  NULL,
    Referencia      VarChar(20)   NULL,
    Cargo           Decimal(18,2) NOT NULL DEFAULT 0,
    Abono           Decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE Clientes (
    Id_Cliente      VarChar(10)   NOT NULL PRIMARY KEY,
    Nombre          VarChar(100)  NOT NULL
)
GO

CREATE TABLE Articulos (
    Articulo        VarChar(20)   NOT NULL PRIMARY KEY,
    Nombre          VarChar(100)  NOT NULL
)
GO

-- Boletas de báscula de los fletes, por pedido, y las entradas de almacén de cada boleta.
CREATE TABLE RelBoletasFletesPedido (
    Pedido          VarChar(10)   NOT NULL,
    Boleta          VarChar(15)   NOT NULL,
    Tipo            VarChar(10)   NOT NULL,
    PesoBruto       Decimal(18,2) NOT NULL DEFAULT 0,
    PesoTara        Decimal(18,2) NOT NULL DEFAULT 0,
    PesoNeto        Decimal(18,2) NOT NULL DEFAULT 0,
    Procedencia     VarChar(60)   NULL,
    Chofer          VarChar(60)   NULL
)
GO

CREATE TABLE ComEntradas (
    Boleta          VarChar(15)   NOT NULL,
    CodArticulo     VarChar(20)   NOT NULL
)
GO

-- Solicitudes de aumento de límite (frmAbcSolicitudes): una por pedido enviado a autorizar por
-- correo. IdAumento es el número que llevan las ligas OK/NO del correo (NumAumento).
CREATE TABLE TareasAumentosLimites (
    IdAumento       Int Identity(1,1) NOT NULL PRIMARY KEY,
    FechaSol        DateTime      NOT NULL,
    FechaAum        DateTime      NULL,
    idSolicita      Int           NOT NULL,
    idResponsable   Int           NOT NULL,
    idEmpresa       VarChar(10)   NOT NULL,
    idSucursal      VarChar(10)   NOT NULL,
    idLimite        VarChar(30)   NULL,
    Solicitante     VarChar(60)   NOT NULL,
    Cantidad        Decimal(18,2) NOT NULL DEFAULT 0,
    Concepto        VarChar(1000) NULL,
    TipoAumento     VarChar(20)   NOT NULL,
    Asunto          VarChar(250)  NULL,
    Orden           VarChar(10)   NOT NULL,
    Estatus         VarChar(10)   NOT NULL DEFAULT 'PENDIENTE'
)
GO

-- Renglones de artículos de un pedido (pedidos de inventario).
CREATE TABLE PedidosDet (
    Id_Empresa      VarChar(10)   NOT NULL,
    Pedido          VarChar(10)   NOT NULL,
    Renglon         Int           NOT NULL,
    Articulo        VarChar(20)   NOT NULL,
    Pedida          Decimal(18,4) NOT NULL DEFAULT 0,
    Costo           Decimal(18,4) NOT NULL DEFAULT 0,
    ImpIva          Decimal(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (Pedido, Renglon)
)
GO

CREATE TABLE Empleados (
    Id_Empleado     VarChar(10)   NOT NULL PRIMARY KEY,
    Nombre          VarChar(60)   NOT NULL,
    App             VarChar(60)   NULL,
    Apm             VarChar(60)   NULL
)
GO

CREATE TABLE TipoMaquinaria (
    Id_TipoMaquinaria VarChar(10) NOT NULL PRIMARY KEY,
    TipoMaquinaria  VarChar(60)   NOT NULL
)
GO

CREATE TABLE Marcas (
    Id_Marca        VarChar(10)   NOT NULL PRIMARY KEY,
    Marca           VarChar(60)   NOT NULL
)
GO

CREATE TABLE ModeloMaquinaria (
    Id_Modelo       VarChar(10)   NOT NULL PRIMARY KEY,
    Modelo          VarChar(60)   NOT NULL,
    Id_TipoMaquinaria VarChar(10) NOT NULL
)
GO

CREATE TABLE Maquinaria (
    Id_Maquinaria   VarChar(10)   NOT NULL PRIMARY KEY,
    Id_Marca        VarChar(10)   NOT NULL,
    Id_Modelo       VarChar(10)   NOT NULL,
    Id_Cliente      VarChar(10)   NOT NULL,
    Serie           VarChar(30)   NULL
)
GO

CREATE TABLE RecepcionMaquinaria (
    Movimiento      VarChar(10)   NOT NULL PRIMARY KEY,
    Id_Maquinaria   VarChar(10)   NOT NULL,
    Id_Empleado     VarChar(10)   NULL
)
GO

CREATE TABLE PedidosTaller (
    Id_Empresa      VarChar(10)   NOT NULL,
    Id_Sucursal     VarChar(10)   NOT NULL,
    Pedido          VarChar(10)   NOT NULL PRIMARY KEY,
    Fecha           DateTime      NOT NULL,
    Tipo            VarChar(10)   NOT NULL,
    Movimiento      VarChar(10)   NOT NULL,
    GrupoGastos     VarChar(30)   NULL,
    TotalCosto      Decimal(18,4) NOT NULL DEFAULT 0,
    TotalPrecioVenta Decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE PedidosTallerDet (
    Pedido          VarChar(10)   NOT NULL,
    Renglon         Int           NOT NULL,
    Articulo        VarChar(20)   NOT NULL,
    Pedida          Decimal(18,4) NOT NULL DEFAULT 0,
    Costo           Decimal(18,4) NOT NULL DEFAULT 0,
    PrecioVenta     Decimal(18,4) NOT NULL DEFAULT 0,
    ImpIvaCosto     Decimal(18,4) NOT NULL DEFAULT 0,
    ImpIvaPrecioVenta Decimal(18,4) NOT NULL DEFAULT 0,
    SubtotalCosto   Decimal(18,4) NOT NULL DEFAULT 0,
    SubtotalPrecioVenta Decimal(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (Pedido, Renglon)
)
GO

-- Lo pedido y lo recibido de un pedido en cada sucursal.
CREATE TABLE PedidosTienda (
    Id_Empresa      VarChar(10)   NOT NULL,
    Pedido          VarChar(10)   NOT NULL,
    Id_Sucursal1    VarChar(10)   NOT NULL,
    Pendiente       Decimal(18,4) NOT NULL DEFAULT 0,
    Articulos       Decimal(18,4) NOT NULL DEFAULT 0,
    Cantidad        Decimal(18,4) NOT NULL DEFAULT 0,
    Costo           Decimal(18,4) NOT NULL DEFAULT 0,
    Neto            Decimal(18,4) NOT NULL DEFAULT 0,
    RecArticulos    Decimal(18,4) NOT NULL DEFAULT 0,
    RecCantidad     Decimal(18,4) NOT NULL DEFAULT 0,
    RecCosto        Decimal(18,4) NOT NULL DEFAULT 0,
    RecNeto         Decimal(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (Pedido, Id_Sucursal1)
)
GO

-- Cheques con que se pagó cada pedido.
CREATE TABLE RelPedidoCheque (
    Pedido          VarChar(10)   NOT NULL,
    Cheque          VarChar(15)   NOT NULL
)
GO

-- Tablas de los reportes de pedidos sin inventario: detallado (GeneraReportePedidosSinInventariar)
-- y resumido (GeneraReportePedidosResumido). Llevan los textos tal como se imprimen.
CREATE TABLE RptPedidosSinInvViajes (
    id_Empresa      VarChar(10)   NULL,
    id_Sucursal     VarChar(10)   NULL,
    LimiteCompras   VarChar(30)   NULL,
    Pedido          VarChar(10)   NULL,
    Fecha           VarChar(10)   NULL,
    Solicita        VarChar(60)   NULL,
    Proveedor       VarChar(10)   NULL,
    NomProveedor    VarChar(100)  NULL,
    CentroGastos    VarChar(30)   NULL,
    Observ1         VarChar(250)  NULL,
    Observ2         VarChar(250)  NULL,
    Concepto        VarChar(250)  NULL,
    Pedida          VarChar(20)   NULL,
    Costo           VarChar(20)   NULL,
    ImpIva          VarChar(20)   NULL,
    SubTotalArt     VarChar(20)   NULL,
    ImpIvaTotal     VarChar(20)   NULL,
    SubTotal        VarChar(20)   NULL,
    Total           VarChar(20)   NULL
)
GO

CREATE TABLE rpt_RepPedidosConInv (
    id_Empresa      VarChar(10)   NULL,
    id_Sucursal     VarChar(10)   NULL,
    LimiteCompras   VarChar(30)   NULL,
    Fecha           VarChar(10)   NULL,
    Pedido          VarChar(10)   NULL,
    Estatus         VarChar(10)   NULL,
    Depto           VarChar(30)   NULL,
    CentroGastos    VarChar(30)   NULL,
    Proveedor       VarChar(10)   NULL,
    NomProveedor    VarChar(100)  NULL,
    Observ1         VarChar(250)  NULL,
    Observ2         VarChar(250)  NULL,
    Cantidad        VarChar(20)   NULL,
    ImpIva          VarChar(20)   NULL,
    SubTotal        VarChar(20)   NULL,
    Total           VarChar(20)   NULL
)
GO
