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
    Formato         VarChar(15)   NULL,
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
    RecCosto        Decimal(18,4) NOT NULL DEFAULT 0,
    RecNeto         Decimal(18,4) NOT NULL DEFAULT 0,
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
    Concepto        VarChar(100)  NOT NULL,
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

CREATE TABLE Clientes (
    Id_Cliente      VarChar(10)   NOT NULL PRIMARY KEY,
    Nombre          VarChar(100)  NOT NULL
)
GO
