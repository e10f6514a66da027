-- BDSeg: catálogo de seguridad, común a los sistemas. Sin usuarios ni contraseñas: los da de alta
-- quien instala.

-- Años de operación, renglón "0001": ordinal 1 = vector de años, 4 caracteres por sistema
-- (sistema 13 = caracteres 49-52; frmOrd_MenuPrincipal.Leer_VectorAnos).
CREATE TABLE SegAnos (
    SegAnos_Clave char(4) NOT NULL PRIMARY KEY,
    SegAnos_Vector varchar(250) NULL
)
GO

-- Opciones por usuario y sistema: clave = usuario (4) + sistema ("13"); ordinal 1 nombre,
-- 2 vector de opciones ("1"/"0" por posición; frmOrd_MenuPrincipal.Leer_Opciones).
CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema char(6) NOT NULL PRIMARY KEY,
    SegOpciones_Nom varchar(60) NULL,
    SegOpciones_Vector varchar(250) NULL
)
GO

-- Usuarios para la pantalla de acceso.
CREATE TABLE SegUsuarios (
    SegUsuarios_Clave char(4) NOT NULL PRIMARY KEY,
    SegUsuarios_Nom varchar(60) NULL,
    SegUsuarios_Psw varchar(30) NULL
)
GO

-- Bitácora de seguridad (claseRegistraSeguridad, Module1.Registra_seguridad).
CREATE TABLE SegBitacora (
    SegBitacora_Con int IDENTITY(1,1) PRIMARY KEY,
    SegBitacora_Fec datetime NULL,
    SegBitacora_Usr char(4) NULL,
    SegBitacora_Nom varchar(60) NULL,
    SegBitacora_Sis char(2) NULL,
    SegBitacora_Tip char(1) NULL,
    SegBitacora_Act varchar(250) NULL
)
GO

-- Año de operación de cada sistema (20 sistemas).
INSERT INTO SegAnos (SegAnos_Clave, SegAnos_Vector) VALUES ('0001', '20262026202620262026202620262026202620262026202620262026202620262026202620262026')
GO
