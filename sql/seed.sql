-- Lo mínimo para arrancar: una empresa, una sucursal y el usuario de la configuración (App.config),
-- con su permiso de supervisor para reimprimir pedidos (frmSupervisor).
INSERT INTO Empresas (Id_Empresa, Nombre, Domicilio, CiudadEdoPais, Rfc, Telefono)
VALUES ('01', 'CYLEDOR SA DE CV', 'AV. PRINCIPAL 100', 'MONTERREY, NUEVO LEON, MEXICO', 'CYL010101AB1', '81 0000 0000')
GO
INSERT INTO Sucursales (Id_Empresa, Id_Sucursal, Nombre) VALUES ('01', '01', 'MATRIZ')
GO
INSERT INTO Gob_Usuarios (Usuario, Nombre, Correo, Password, Depto, Autoriza, AutorizaPedidos)
VALUES ('ADMIN', 'ADMINISTRADOR', 'admin@localhost', 'admin', 'COMPRAS', 'SI', 'SI')
GO
INSERT INTO Gob_Permisos (Usuario, Permiso) VALUES ('ADMIN', 'REIMP_PEDSININV')
GO
