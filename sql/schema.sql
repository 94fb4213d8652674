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

CREATE TABLE Gob_Usuarios (
    ID              Int Identity(1,1) NOT NULL PRIMARY KEY,
    Usuario         VarChar(20)  NOT NULL UNIQUE,
    Nombre          VarChar(60)  NOT NULL,
    Correo          VarChar(100) NULL
)
GO

CREATE TABLE Proveedores (
    Id_Empresa      VarChar(10)  NOT NULL,
    Proveedor       VarChar(10)  NOT NULL,
    Nombre          VarChar(100) NOT NULL,
    Rfc             VarChar(13)  NULL,
    Estatus         VarChar(10)  NOT NULL DEFAULT 'NORMAL',
    PRIMARY KEY (Id_Empresa, Proveedor)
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
