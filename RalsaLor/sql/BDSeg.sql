-- Base de datos BDSeg: seguridad, común a todos los sistemas (Define_conexion, modstrCnnBDSEG).
-- Años de cada sistema: 0 clave ("0001"), 1 vector de 4 caracteres por sistema (Leer_VectorAnos, GetString(1)).
CREATE TABLE SegAnos (SegAnos_Clave char(4), SegAnos_VectorAnos char(100))
GO

-- Opciones por usuario y sistema: 0 usuario + sistema, 1 nombre, 2 vector de opciones (Leer_Opciones).
CREATE TABLE SegOpciones (SegOpciones_ClaveUsuarioSistema char(6), SegOpciones_NombreUsuario char(80), SegOpciones_VectorOpciones char(100))
GO

-- Usuarios (frmSeg_ConsultarUsuarios; frmAnv_Acceso: activo con status "1" y su contraseña).
CREATE TABLE SegUsuarios (SegUsuarios_ClaveUsuario char(4), SegUsuarios_StatusActivo char(1), SegUsuarios_NombreUsuario char(80), SegUsuarios_NombreCorto char(20), SegUsuarios_Password char(20))
GO

-- Bitácora de seguridad que graba claseRegistraSeguridad.Registra_Seguridad.
CREATE TABLE SegBitacora (SegBitacora_NumeroUsuario char(4), SegBitacora_NombreUsuario varchar(80), SegBitacora_Tipo char(1), SegBitacora_Actividad varchar(255), SegBitacora_Fecha datetime, SegBitacora_Equipo varchar(50))
GO
