-- Stand-in for the remote service FentabexToolsService: schema of database fentabexws, the
-- operations of signing in and out and of loading the main menu, and the starting data (one company
-- account, one location, one user of each role). Loaded by FentabexWS at start; idempotent.
CREATE DATABASE IF NOT EXISTS fentabexws CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE fentabexws;

-- The company accounts (id_cliente_ws is the "ID cliente" typed at login).
CREATE TABLE IF NOT EXISTS clientes_ws (
    id_cliente_ws INT PRIMARY KEY,
    nombre VARCHAR(200) NOT NULL,
    identificacion VARCHAR(30) NOT NULL DEFAULT '',
    correo VARCHAR(200) NOT NULL DEFAULT '',
    telefono VARCHAR(30) NOT NULL DEFAULT '',
    conexiones_permitidas INT NOT NULL DEFAULT 5,
    -- POREMPRESA, PORLOCALIZACION or NOMOSTRAR: how the connection list shows when the limit is hit.
    modo_listar_conexiones VARCHAR(20) NOT NULL DEFAULT 'POREMPRESA',
    logo VARCHAR(500) NOT NULL DEFAULT '',
    url_tienda_virtual VARCHAR(500) NOT NULL DEFAULT '',
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    regimen VARCHAR(20) NOT NULL DEFAULT 'TRADICIONAL',
    moneda_global VARCHAR(5) NOT NULL DEFAULT '-',
    verificar_mensajes_masivos TINYINT NOT NULL DEFAULT 1,
    cambio_precio_sin_impuesto VARCHAR(5) NOT NULL DEFAULT 'N',
    precio_final_descuento_incluido VARCHAR(5) NOT NULL DEFAULT 'N',
    isw VARCHAR(5) NOT NULL DEFAULT 'N',
    leyenda_conexion_lenta VARCHAR(500) NOT NULL DEFAULT '',
    leyenda_sin_conexion VARCHAR(500) NOT NULL DEFAULT '',
    fecha_vencimiento DATE NULL,
    reportar_interaccion TINYINT NOT NULL DEFAULT 1,
    minutos_reportar_interaccion INT NOT NULL DEFAULT 5,
    minutos_verificar_sesion INT NOT NULL DEFAULT 5,
    activo TINYINT NOT NULL DEFAULT 1
);

-- The company's settings, read by ObtenerDatosEmpresa as attribute/value pairs.
CREATE TABLE IF NOT EXISTS configuracion_cliente_ws (
    id_cliente_ws INT NOT NULL,
    atributo VARCHAR(100) NOT NULL,
    valor VARCHAR(1000) NULL,
    PRIMARY KEY (id_cliente_ws, atributo)
);

-- Locations (branches) of a company, each with its terminal and ticket printer.
CREATE TABLE IF NOT EXISTS localizaciones (
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '001',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '00001',
    nombre_impresora VARCHAR(200) NOT NULL DEFAULT '',
    tamano_papel VARCHAR(10) NOT NULL DEFAULT '80',
    cortar_papel VARCHAR(5) NOT NULL DEFAULT 'S',
    activo TINYINT NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, nom_localizacion)
);

-- Users. rol is the code the login answers in msg: 01 administrator, 02 supervisor, 03 invoicer,
-- 04 cashier, 05 cashier with payments. modo_conexion: CONEXION, CONEXIONLENTA or SINCONEXION.
CREATE TABLE IF NOT EXISTS usuarios (
    id_cliente_ws INT NOT NULL,
    usuario VARCHAR(50) NOT NULL,
    password VARCHAR(200) NOT NULL,
    nombre VARCHAR(200) NOT NULL,
    correo VARCHAR(200) NOT NULL DEFAULT '',
    rol VARCHAR(2) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    modo_conexion VARCHAR(20) NOT NULL DEFAULT 'CONEXION',
    activo TINYINT NOT NULL DEFAULT 1,
    PRIMARY KEY (id_cliente_ws, usuario)
);

-- Sessions opened by ProcesoLoginPVFentabex (IdAcceso) and closed by ProcesoCERRARLoginPVFentabex.
CREATE TABLE IF NOT EXISTS accesos (
    id_acceso VARCHAR(36) PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    usuario VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nombre_dispositivo VARCHAR(200) NOT NULL DEFAULT '',
    tipo_dispositivo VARCHAR(500) NOT NULL DEFAULT '',
    direccion_ip VARCHAR(50) NOT NULL DEFAULT '',
    fecha_inicio DATETIME NOT NULL,
    ultima_interaccion DATETIME NOT NULL,
    fecha_cierre DATETIME NULL,
    activo TINYINT NOT NULL DEFAULT 1
);

-- Exchange rates by currency and day; the BCCR query the real server makes is not made here.
CREATE TABLE IF NOT EXISTS tipos_cambio (
    id_cliente_ws INT NOT NULL,
    codigo VARCHAR(5) NOT NULL,
    fecha DATE NOT NULL,
    compra DECIMAL(18,5) NOT NULL,
    venta DECIMAL(18,5) NOT NULL,
    PRIMARY KEY (id_cliente_ws, codigo, fecha)
);

-- Broadcast messages to every company (maintenance notices).
CREATE TABLE IF NOT EXISTS notificaciones_mantenimiento (
    id INT AUTO_INCREMENT PRIMARY KEY,
    titulo VARCHAR(200) NOT NULL,
    mensaje VARCHAR(2000) NOT NULL,
    prioridad INT NOT NULL,
    fecha_inicio DATETIME NOT NULL,
    fecha_fin DATETIME NOT NULL
);

-- Ticketing contracts of a company (ProcesoEventosContratoFentabex); the main menu shows the events
-- programming only to a company with an active one.
CREATE TABLE IF NOT EXISTS eventos_contrato_fentabex (
    id_contrato INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nombre_boleteria VARCHAR(200) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    descripcion VARCHAR(1000) NOT NULL DEFAULT '',
    gancia_fija_X_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    gancia_percentual_X_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    percentual_aumento_anual_X_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    correos_notificacciones_importantes VARCHAR(1000) NOT NULL DEFAULT '',
    url_logo VARCHAR(500) NOT NULL DEFAULT '',
    url_imagen_background VARCHAR(500) NOT NULL DEFAULT '',
    color_primario VARCHAR(20) NOT NULL DEFAULT '',
    color_secundario VARCHAR(20) NOT NULL DEFAULT '',
    url_facebook_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_Instagram_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_linkedin_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_youtube_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_whatsapp_cliente VARCHAR(500) NOT NULL DEFAULT '',
    url_condiciones_generales_cliente VARCHAR(500) NOT NULL DEFAULT '',
    act_efectivo VARCHAR(5) NOT NULL DEFAULT 'N',
    act_transferencia VARCHAR(5) NOT NULL DEFAULT 'N',
    act_tarjeta VARCHAR(5) NOT NULL DEFAULT 'N',
    tiempo_elimado_ordenes_en_horas INT NOT NULL DEFAULT 0,
    activo VARCHAR(5) NOT NULL DEFAULT 'S',
    UNIQUE KEY (id_cliente_ws, nombre_boleteria)
);

-- Columns the account, location and user screens keep (areas A01 and A04), added to tables made
-- before them. A user's own branch, terminal and ticket printer, when set, win over its location's.
ALTER TABLE clientes_ws
    ADD COLUMN IF NOT EXISTS id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '02',
    ADD COLUMN IF NOT EXISTS nombre_comercial VARCHAR(200) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS cod_plan VARCHAR(20) NOT NULL DEFAULT 'PYME',
    ADD COLUMN IF NOT EXISTS codigo_agente VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_registro DATETIME NULL;
ALTER TABLE localizaciones
    ADD COLUMN IF NOT EXISTS observaciones VARCHAR(500) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS nombre_comercial VARCHAR(200) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS logo VARCHAR(500) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS usuario VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha DATETIME NULL;
-- The platform a session was opened from (1 desktop program, 2 web, 3 mobile).
ALTER TABLE accesos ADD COLUMN IF NOT EXISTS plataforma INT NOT NULL DEFAULT 1;
ALTER TABLE usuarios
    ADD COLUMN IF NOT EXISTS apellidos VARCHAR(200) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS telefono VARCHAR(30) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS sucursal VARCHAR(5) NULL,
    ADD COLUMN IF NOT EXISTS nro_terminal VARCHAR(10) NULL,
    ADD COLUMN IF NOT EXISTS nombre_impresora VARCHAR(200) NULL,
    -- the paper the users screen offers: '1' 80mm, '2' 58mm, '3' 75mm, '4' 70mm, '5' 44mm
    ADD COLUMN IF NOT EXISTS tamano_papel VARCHAR(2) NULL,
    ADD COLUMN IF NOT EXISTS cortar_papel VARCHAR(1) NULL,
    ADD COLUMN IF NOT EXISTS protocolo VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS portname VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS baudrate VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS parity VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS stopbits VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS token_reset VARCHAR(100) NULL,
    ADD COLUMN IF NOT EXISTS token_reset_limite DATETIME NULL,
    ADD COLUMN IF NOT EXISTS usuario_creacion VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_creacion DATETIME NULL,
    ADD COLUMN IF NOT EXISTS usuario_modifica VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_modifica DATETIME NULL;

-- Starting data: the company account, its location and one user of each role.
INSERT IGNORE INTO clientes_ws (id_cliente_ws, nombre, identificacion, correo, conexiones_permitidas, fecha_vencimiento)
VALUES (1, 'Comercial Demo S.A.', '3101000001', 'empresa@example.test', 5, DATE_ADD(CURDATE(), INTERVAL 365 DAY));
INSERT IGNORE INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora)
VALUES (1, 'PRINCIPAL', '001', '00001', 'TICKETS');
INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion) VALUES
    (1, 'admin', 'admin123', 'Ana Administradora', '01', 'PRINCIPAL'),
    (1, 'supervisor', 'super123', 'Sergio Supervisor', '02', 'PRINCIPAL'),
    (1, 'facturador', 'factu123', 'Fabiola Facturadora', '03', 'PRINCIPAL'),
    (1, 'cajero', 'cajero123', 'Carlos Cajero', '04', 'PRINCIPAL'),
    (1, 'cajeropagos', 'pagos123', 'Paula Cajera Pagos', '05', 'PRINCIPAL');

DELIMITER $$

-- Closes the sessions of a company that stopped reporting activity: the program reports it every
-- minutos_reportar_interaccion minutes while open, so a session silent for three times as long
-- was left without logging out (program ended, machine off) and no longer holds a connection.
DROP PROCEDURE IF EXISTS cerrar_sesiones_inactivas $$
CREATE PROCEDURE cerrar_sesiones_inactivas(IN p_id_cliente_ws INT)
BEGIN
    UPDATE accesos a JOIN clientes_ws c ON c.id_cliente_ws = a.id_cliente_ws
       SET a.activo = 0, a.fecha_cierre = NOW()
     WHERE a.id_cliente_ws = p_id_cliente_ws AND a.activo = 1 AND c.reportar_interaccion = 1
       AND a.ultima_interaccion < NOW() - INTERVAL (3 * GREATEST(c.minutos_reportar_interaccion, 1)) MINUTE;
END $$

-- Signs a user in: checks the company, the user and the password; counts the open sessions against
-- the allowed number; opens a session and answers the session settings (table 0) and the
-- interaction settings (table 1). A refusal answers its text in msg.
DROP PROCEDURE IF EXISTS ProcesoLoginPVFentabex $$
CREATE PROCEDURE ProcesoLoginPVFentabex(IN p_id_cliente_ws INT, IN p_cedula VARCHAR(50), IN p_password VARCHAR(200),
    IN p_nombre_dispositivo VARCHAR(200), IN p_tipo_dispositivo VARCHAR(500), IN p_plataforma INT,
    IN p_direccion_ip VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_rol VARCHAR(2);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_password VARCHAR(200);
    DECLARE v_permitidas INT;
    DECLARE v_modo VARCHAR(20);
    DECLARE v_abiertas INT;
    DECLARE v_id_acceso VARCHAR(36);

    SELECT conexiones_permitidas, modo_listar_conexiones INTO v_permitidas, v_modo
      FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1;
    SELECT rol, nom_localizacion, password INTO v_rol, v_localizacion, v_password
      FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_cedula AND activo = 1;

    CALL cerrar_sesiones_inactivas(p_id_cliente_ws);
    IF v_permitidas IS NULL THEN
        SELECT 'El ID de cliente no existe o no está activo.' AS msg;
    ELSEIF v_rol IS NULL OR BINARY v_password <> BINARY IFNULL(p_password, '') THEN
        SELECT 'Usuario o contraseña incorrectos.' AS msg;
    ELSE
        SELECT COUNT(*) INTO v_abiertas FROM accesos
         WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1
           AND (v_modo <> 'PORLOCALIZACION' OR nom_localizacion = v_localizacion);
        IF v_abiertas >= v_permitidas THEN
            SELECT CONCAT('Se alcanzó el número de conexiones permitidas (', v_permitidas, '). Cierre una de las conexiones actuales.') AS msg,
                   v_modo AS ConexionesExcedidasModoListarConexiones;
            SELECT a.id_acceso AS id, a.usuario AS USUARIO, a.nom_localizacion AS LOCALIZACION,
                   a.nombre_dispositivo AS DISPOSITIVO, a.fecha_inicio AS INICIO, a.ultima_interaccion AS ULTIMA_INTERACCION
              FROM accesos a
             WHERE a.id_cliente_ws = p_id_cliente_ws AND a.activo = 1
               AND (v_modo <> 'PORLOCALIZACION' OR a.nom_localizacion = v_localizacion)
             ORDER BY a.fecha_inicio;
        ELSE
            SET v_id_acceso = UUID();
            INSERT INTO accesos (id_acceso, id_cliente_ws, usuario, nom_localizacion, nombre_dispositivo, tipo_dispositivo,
                                 plataforma, direccion_ip, fecha_inicio, ultima_interaccion)
            VALUES (v_id_acceso, p_id_cliente_ws, p_cedula, v_localizacion, IFNULL(p_nombre_dispositivo, ''),
                    IFNULL(p_tipo_dispositivo, ''), IFNULL(p_plataforma, 1), IFNULL(p_direccion_ip, ''), NOW(), NOW());
            SELECT u.rol AS msg, IFNULL(NULLIF(u.sucursal, ''), l.sucursal) AS sucursal,
                   IFNULL(NULLIF(u.nro_terminal, ''), l.nro_terminal) AS nro_terminal, l.nom_localizacion,
                   TRIM(CONCAT(u.nombre, ' ', u.apellidos)) AS NombreUsuario,
                   IFNULL(NULLIF(u.nombre_impresora, ''), l.nombre_impresora) AS nombre_impresora,
                   CASE IFNULL(NULLIF(u.tamano_papel, ''), l.tamano_papel)
                        WHEN '1' THEN '80' WHEN '2' THEN '58' WHEN '3' THEN '75' WHEN '4' THEN '70' WHEN '5' THEN '44'
                        ELSE IFNULL(NULLIF(u.tamano_papel, ''), l.tamano_papel) END AS tamano_papel,
                   IFNULL(NULLIF(u.cortar_papel, ''), l.cortar_papel) AS cortar_papel,
                   c.logo, c.url_tienda_virtual AS urlBaseWebTiendaVirtual,
                   c.codigo_actividad AS CodigoActividad, c.regimen AS UsuarioRegimen,
                   c.verificar_mensajes_masivos AS VerificarMensajesMasivos,
                   c.cambio_precio_sin_impuesto AS CambioPrecioSinImpuesto,
                   c.precio_final_descuento_incluido AS PrecioFinalDescuentoIncluido, c.isw AS ISW,
                   c.leyenda_conexion_lenta AS LeyendaFacturaResolucionConexionLenta,
                   c.leyenda_sin_conexion AS LeyendaFacturaResolucionSinConexion,
                   v_id_acceso AS IdAcceso, DATE_FORMAT(NOW(), '%Y-%m-%d %H:%i:%s') AS UltimoRegistroInteraccion,
                   u.modo_conexion AS ModoConexion, c.moneda_global AS MonedaGlobal
              FROM usuarios u
              JOIN localizaciones l ON l.id_cliente_ws = u.id_cliente_ws AND l.nom_localizacion = u.nom_localizacion
              JOIN clientes_ws c ON c.id_cliente_ws = u.id_cliente_ws
             WHERE u.id_cliente_ws = p_id_cliente_ws AND u.usuario = p_cedula;
            SELECT reportar_interaccion AS ReportarInteraccionUsuario, minutos_reportar_interaccion AS MinutosParaReportarInteraccion,
                   minutos_verificar_sesion AS MinutosRangoVerificarSesionActiva
              FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
        END IF;
    END IF;
END $$

-- Closes the session IdAcceso of a user: EXITO, or the reason it could not.
DROP PROCEDURE IF EXISTS ProcesoCERRARLoginPVFentabex $$
CREATE PROCEDURE ProcesoCERRARLoginPVFentabex(IN p_id_cliente_ws INT, IN p_cedula VARCHAR(50), IN p_id_acceso VARCHAR(36), IN p_zona_horaria VARCHAR(100))
BEGIN
    UPDATE accesos SET activo = 0, fecha_cierre = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_cedula AND id_acceso = p_id_acceso AND activo = 1;
    IF ROW_COUNT() > 0 THEN
        SELECT 'EXITO' AS msg;
    ELSE
        SELECT 'La sesión indicada no está abierta.' AS msg;
    END IF;
END $$

DROP PROCEDURE IF EXISTS RegistraInteraccionUsuario $$
CREATE PROCEDURE RegistraInteraccionUsuario(IN p_id_acceso VARCHAR(36))
BEGIN
    UPDATE accesos SET ultima_interaccion = NOW() WHERE id_acceso = p_id_acceso AND activo = 1;
    SELECT ROW_COUNT() > 0 AS registrado;
END $$

DROP PROCEDURE IF EXISTS VerificarSesionActiva $$
CREATE PROCEDURE VerificarSesionActiva(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_acceso VARCHAR(36))
BEGIN
    SELECT COUNT(*) > 0 AS activa FROM accesos
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND id_acceso = p_id_acceso AND activo = 1;
END $$

DROP PROCEDURE IF EXISTS ValidarConexionActivaUsuario $$
CREATE PROCEDURE ValidarConexionActivaUsuario(IN p_id_cliente_ws INT, IN p_id_acceso VARCHAR(36))
BEGIN
    SELECT COUNT(*) > 0 AS activa FROM accesos
     WHERE id_cliente_ws = p_id_cliente_ws AND id_acceso = p_id_acceso AND activo = 1;
END $$

-- The contract's state: days left before the account expires.
DROP PROCEDURE IF EXISTS SelectControlAcceso $$
CREATE PROCEDURE SelectControlAcceso(IN p_id_cliente_ws INT)
BEGIN
    SELECT id_cliente_ws, nombre, fecha_vencimiento, DATEDIFF(fecha_vencimiento, CURDATE()) AS dias_vencimiento,
           conexiones_permitidas, cod_plan AS CodPlan
      FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
END $$

DROP PROCEDURE IF EXISTS SelectNotificacionMantenimiento $$
CREATE PROCEDURE SelectNotificacionMantenimiento(IN p_zona_horaria VARCHAR(100))
BEGIN
    SELECT id, titulo, mensaje, prioridad, TIME_FORMAT(TIMEDIFF(fecha_fin, NOW()), '%H:%i') AS TiempoRestante
      FROM notificaciones_mantenimiento
     WHERE NOW() BETWEEN fecha_inicio AND fecha_fin ORDER BY prioridad, id;
END $$

DROP PROCEDURE IF EXISTS ObtenerDatosEmpresa $$
CREATE PROCEDURE ObtenerDatosEmpresa(IN p_user_id VARCHAR(50))
BEGIN
    SELECT c.id_cliente_ws, c.nombre, c.identificacion, c.identificacion AS identificacion_cliente,
           c.id_tipo_identificacion AS id_tipo_identificacion_cliente, c.nombre AS nombre_cliente,
           IF(c.nombre_comercial = '', c.nombre, c.nombre_comercial) AS nombre_comercial_cliente,
           c.logo AS image_logo_cliente, c.correo, c.telefono, cf.atributo, cf.valor
      FROM clientes_ws c LEFT JOIN configuracion_cliente_ws cf ON cf.id_cliente_ws = c.id_cliente_ws
     WHERE c.id_cliente_ws = p_user_id;
END $$

-- One setting of the company (empty when it has none).
DROP PROCEDURE IF EXISTS SelectFormaEnvioHacienda $$
CREATE PROCEDURE SelectFormaEnvioHacienda(IN p_id_cliente_ws INT, IN p_atributo VARCHAR(100))
BEGIN
    SELECT IFNULL((SELECT valor FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws AND atributo = p_atributo), '') AS valor;
END $$

-- One setting of the company by its key (empty when it has none).
DROP PROCEDURE IF EXISTS ObtenerParametroEmpresaPorClave $$
CREATE PROCEDURE ObtenerParametroEmpresaPorClave(IN p_id_cliente_ws INT, IN p_clave VARCHAR(100))
BEGIN
    SELECT IFNULL((SELECT valor FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws AND atributo = p_clave), '') AS valor;
END $$

DROP PROCEDURE IF EXISTS SelectEventosContratoFentabexActivos $$
CREATE PROCEDURE SelectEventosContratoFentabexActivos(IN p_id_cliente_ws INT)
BEGIN
    SELECT * FROM eventos_contrato_fentabex WHERE id_cliente_ws = p_id_cliente_ws AND activo = 'S';
END $$

-- 1 when today's exchange rate is not stored yet.
DROP PROCEDURE IF EXISTS VerificarConsultaTipoCambioBCCR $$
CREATE PROCEDURE VerificarConsultaTipoCambioBCCR()
BEGIN
    SELECT IF(EXISTS(SELECT 1 FROM tipos_cambio WHERE fecha = CURDATE()), 0, 1) AS consultar;
END $$

DELIMITER ;
