-- Stand-in for FentabexToolsService, area A04: the company's locations (and the economic
-- activities of each), its users, its payment-method accounts and its affiliates. Locations and
-- users are the tables of 00_inicio.sql. Idempotent.
USE fentabexws;

-- The roles a user can have; the code is what the login answers in msg.
CREATE TABLE IF NOT EXISTS roles_sistema (
    CodRol VARCHAR(2) PRIMARY KEY,
    Nombre_rol VARCHAR(100) NOT NULL,
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO roles_sistema (CodRol, Nombre_rol) VALUES
    ('01', 'Administrador'), ('02', 'Supervisor'), ('03', 'Facturador'), ('04', 'Cajero'), ('05', 'Cajero con pagos');

-- Economic activities (tax authority codes) registered for the company, by location
-- (es_cliente_fentabex 'S'), or for one of its customers ('N', by identification). One main
-- activity per location (or per customer).
CREATE TABLE IF NOT EXISTS clientes_ws_actividades (
    id_cliente_actividad INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    es_cliente_fentabex VARCHAR(1) NOT NULL DEFAULT 'S',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_cliente VARCHAR(30) NOT NULL DEFAULT '',
    codigo VARCHAR(10) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    ind_principal TINYINT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL
);

-- The company's payment-method accounts (Efectivo, Tarjeta, a bank account...), each of a payment
-- means of the tax authority. Same columns as a07_ventas.sql reads, plus who created it.
CREATE TABLE IF NOT EXISTS cuentas_formas_pago (
    id_cliente_ws INT NOT NULL,
    nom_formaPago VARCHAR(100) NOT NULL,
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1,
    medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_formaPago)
);
ALTER TABLE cuentas_formas_pago
    ADD COLUMN IF NOT EXISTS usuario_creacion VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_creacion DATETIME NULL;

-- Affiliates: members the company sells to on credit up to a limit (an invoice records the
-- affiliate's code, facturas_pv.codigo_afiliado). Their balance is what their saved invoices
-- still owe.
CREATE TABLE IF NOT EXISTS afiliados (
    id_cliente_ws INT NOT NULL,
    codigo VARCHAR(50) NOT NULL,
    nombre VARCHAR(300) NOT NULL,
    direccion VARCHAR(500) NOT NULL DEFAULT '',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion VARCHAR(30) NOT NULL DEFAULT '',
    telefono VARCHAR(30) NOT NULL DEFAULT '',
    credito TINYINT NOT NULL DEFAULT 0,
    limite_credito DECIMAL(18,2) NOT NULL DEFAULT 0,
    dias_credito SMALLINT NOT NULL DEFAULT 0,
    activo TINYINT NOT NULL DEFAULT 1,
    usuario_creacion VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, codigo)
);

DELIMITER $$

-- A yes/no the program sends as a CheckState ('1'/'0') or as text.
DROP FUNCTION IF EXISTS a04_si $$
CREATE FUNCTION a04_si(p_valor VARCHAR(20)) RETURNS TINYINT DETERMINISTIC
BEGIN
    RETURN IF(IFNULL(p_valor, '') IN ('1', 'S', 'SI', 'True', 'true', 'Checked'), 1, 0);
END $$

-- ---------------------------------------------------------------------------------------------
-- Locations
-- ---------------------------------------------------------------------------------------------

-- Adds a location (with the next free branch number and its first terminal) or updates one.
-- 1 when done; 0 without a name.
DROP PROCEDURE IF EXISTS ProcesoLocalizacionPV $$
CREATE PROCEDURE ProcesoLocalizacionPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_observaciones VARCHAR(500),
    IN p_activo VARCHAR(10), IN p_nombre_comercial VARCHAR(200), IN p_logo VARCHAR(500), IN p_usuario VARCHAR(50),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_nombre VARCHAR(100) DEFAULT TRIM(IFNULL(p_nom_localizacion, ''));
    IF v_nombre = '' OR NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws) THEN
        SELECT 0 AS procesado;
    ELSEIF EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = v_nombre) THEN
        UPDATE localizaciones SET observaciones = IFNULL(p_observaciones, ''), activo = a04_si(p_activo),
                                  nombre_comercial = IFNULL(p_nombre_comercial, ''), logo = IFNULL(p_logo, ''),
                                  usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = v_nombre;
        SELECT 1 AS procesado;
    ELSE
        INSERT INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, nombre_impresora, observaciones, activo,
                                    nombre_comercial, logo, usuario, fecha)
        SELECT p_id_cliente_ws, v_nombre, LPAD(IFNULL(MAX(CAST(sucursal AS UNSIGNED)), 0) + 1, 3, '0'), '00001',
               IFNULL((SELECT nombre_impresora FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws ORDER BY sucursal LIMIT 1), ''),
               IFNULL(p_observaciones, ''), a04_si(p_activo), IFNULL(p_nombre_comercial, ''), IFNULL(p_logo, ''),
               IFNULL(p_usuario, ''), NOW()
          FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws;
        SELECT 1 AS procesado;
    END IF;
END $$

-- The locations whose name, trade name or observations contain busqueda (columns of
-- SelectLocalizacionPV).
DROP PROCEDURE IF EXISTS SelectLocalizacionPVFiltro $$
CREATE PROCEDURE SelectLocalizacionPVFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    SELECT l.nom_localizacion AS `Localización`, l.observaciones AS Observaciones, CAST(l.activo AS CHAR) AS Activo,
           l.nombre_comercial AS `Nombre Comercial`, l.logo AS Logo, l.nom_localizacion AS Codigo,
           l.sucursal AS Sucursal, l.nro_terminal AS Terminal
      FROM localizaciones l
     WHERE l.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_busqueda, '') = '' OR l.nom_localizacion LIKE CONCAT('%', p_busqueda, '%')
            OR l.nombre_comercial LIKE CONCAT('%', p_busqueda, '%') OR l.observaciones LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY l.nom_localizacion;
END $$

-- Adds (id_cliente_actividad 0) or changes an economic activity of the company's location
-- (EsClienteFentabex 'S') or of a customer. Marking one as main unmarks the others of the same
-- location (or customer). 0 for an activity code the tax authority does not have.
DROP PROCEDURE IF EXISTS ProcesoClienteActividades $$
CREATE PROCEDURE ProcesoClienteActividades(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(5), IN p_identificacion VARCHAR(30),
    IN p_id_cliente_actividad INT, IN p_codigo VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_ind_principal VARCHAR(10),
    IN p_es_cliente_fentabex VARCHAR(1), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_es VARCHAR(1) DEFAULT IF(IFNULL(p_es_cliente_fentabex, 'N') = 'S', 'S', 'N');
    DECLARE v_id INT DEFAULT IFNULL(p_id_cliente_actividad, 0);
    DECLARE v_loc VARCHAR(100) DEFAULT IFNULL(p_nom_localizacion, '');
    IF IFNULL(p_codigo, '') IN ('', '0') OR NOT EXISTS (SELECT 1 FROM tipos_actividades WHERE id_tipo_actividad = p_codigo) THEN
        SELECT 0 AS procesado;
    ELSE
        IF v_id = 0 THEN
            SELECT id_cliente_actividad INTO v_id FROM clientes_ws_actividades
             WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = v_es AND codigo = p_codigo AND nom_localizacion = v_loc
               AND (v_es = 'S' OR identificacion_cliente = IFNULL(p_identificacion, ''))
             LIMIT 1;
        END IF;
        IF v_id = 0 THEN
            INSERT INTO clientes_ws_actividades (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente, codigo,
                                                 nom_localizacion, ind_principal, usuario, fecha)
            VALUES (p_id_cliente_ws, v_es, IFNULL(p_id_tipo_identificacion, ''), IFNULL(p_identificacion, ''), p_codigo, v_loc,
                    a04_si(p_ind_principal), IFNULL(p_usuario, ''), NOW());
            SET v_id = LAST_INSERT_ID();
        ELSE
            UPDATE clientes_ws_actividades SET codigo = p_codigo, nom_localizacion = v_loc, ind_principal = a04_si(p_ind_principal),
                                               id_tipo_identificacion = IFNULL(p_id_tipo_identificacion, id_tipo_identificacion),
                                               identificacion_cliente = IFNULL(p_identificacion, identificacion_cliente),
                                               usuario = IFNULL(p_usuario, ''), fecha = NOW()
             WHERE id_cliente_actividad = v_id AND id_cliente_ws = p_id_cliente_ws;
        END IF;
        IF a04_si(p_ind_principal) = 1 THEN
            UPDATE clientes_ws_actividades SET ind_principal = 0
             WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = v_es AND id_cliente_actividad <> v_id
               AND nom_localizacion = v_loc AND (v_es = 'S' OR identificacion_cliente = IFNULL(p_identificacion, ''));
        END IF;
        SELECT 1 AS procesado;
    END IF;
END $$

-- The company's activities of a location: id, code, description, main, location.
DROP PROCEDURE IF EXISTS SelectActividadesLocalizacion $$
CREATE PROCEDURE SelectActividadesLocalizacion(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT a.id_cliente_actividad, a.codigo AS `Código Actividad`, IFNULL(t.descripcion_actividad, a.codigo) AS Actividad,
           a.ind_principal AS Principal, a.nom_localizacion AS `Localización`
      FROM clientes_ws_actividades a LEFT JOIN tipos_actividades t ON t.id_tipo_actividad = a.codigo
     WHERE a.id_cliente_ws = p_id_cliente_ws AND a.es_cliente_fentabex = 'S' AND a.nom_localizacion = IFNULL(p_nom_localizacion, '')
     ORDER BY a.ind_principal DESC, a.codigo;
END $$

-- ---------------------------------------------------------------------------------------------
-- Users
-- ---------------------------------------------------------------------------------------------

-- The roles, after the '-' row the users screen reads as none chosen.
DROP PROCEDURE IF EXISTS SelectRolesSistema $$
CREATE PROCEDURE SelectRolesSistema(IN p_id_cliente_ws INT)
BEGIN
    SELECT CodRol, Nombre_rol FROM (
        SELECT 0 AS o, '-' AS CodRol, 'Seleccione...' AS Nombre_rol
        UNION ALL
        SELECT 1, CodRol, Nombre_rol FROM roles_sistema WHERE activo = 1) r
     ORDER BY o, CodRol;
END $$

-- The next terminal number free in branch codigo of the company (users' and locations' terminals).
DROP PROCEDURE IF EXISTS traerSucursaldisponible $$
CREATE PROCEDURE traerSucursaldisponible(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(5))
BEGIN
    SELECT LPAD(IFNULL(MAX(n), 0) + 1, 5, '0') AS nextnumero FROM (
        SELECT CAST(nro_terminal AS UNSIGNED) AS n FROM usuarios
         WHERE id_cliente_ws = p_id_cliente_ws AND sucursal = p_codigo AND nro_terminal REGEXP '^[0-9]+$'
        UNION ALL
        SELECT CAST(nro_terminal AS UNSIGNED) FROM localizaciones
         WHERE id_cliente_ws = p_id_cliente_ws AND sucursal = p_codigo AND nro_terminal REGEXP '^[0-9]+$') t;
END $$

-- Adds a user or updates it (key: the company and the login, cedula). Refused (0) without an
-- identification, a role, or an active location of the company, and a new user without password;
-- an empty password keeps the stored one. An inactive user ('-' branch and terminal) loses its
-- terminal and its open sessions are closed. ESTANDAR connection mode is stored as CONEXION.
DROP PROCEDURE IF EXISTS ProcesoUsuariosSis $$
CREATE PROCEDURE ProcesoUsuariosSis(IN p_id_cliente_ws INT, IN p_cod_rol VARCHAR(5), IN p_cedula VARCHAR(50), IN p_nombre VARCHAR(200),
    IN p_apellidos VARCHAR(200), IN p_email VARCHAR(200), IN p_tel1 VARCHAR(30), IN p_password VARCHAR(200), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_nombre_impresora VARCHAR(200), IN p_tipo_papel VARCHAR(5),
    IN p_corta_papel VARCHAR(5), IN p_protocolo VARCHAR(50), IN p_portname VARCHAR(50), IN p_baudrate VARCHAR(50), IN p_parity VARCHAR(50),
    IN p_stopbits VARCHAR(50), IN p_modo_conexion VARCHAR(20), IN p_activo VARCHAR(10), IN p_usuario VARCHAR(50),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_cedula VARCHAR(50) DEFAULT REPLACE(TRIM(IFNULL(p_cedula, '')), ' ', '');
    DECLARE v_existe TINYINT;
    DECLARE v_activo TINYINT DEFAULT a04_si(p_activo);
    DECLARE v_sucursal VARCHAR(5) DEFAULT NULLIF(NULLIF(TRIM(IFNULL(p_sucursal, '')), '-'), '');
    DECLARE v_terminal VARCHAR(10) DEFAULT NULLIF(NULLIF(TRIM(IFNULL(p_nro_terminal, '')), '-'), '');
    DECLARE v_modo VARCHAR(20) DEFAULT IF(IFNULL(p_modo_conexion, '') IN ('', 'ESTANDAR'), 'CONEXION', p_modo_conexion);
    DECLARE v_corta VARCHAR(1) DEFAULT IF(a04_si(p_corta_papel) = 1, 'S', 'N');
    SET v_existe = EXISTS (SELECT 1 FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = v_cedula);
    IF v_cedula = '' OR TRIM(IFNULL(p_nombre, '')) = ''
       OR NOT EXISTS (SELECT 1 FROM roles_sistema WHERE CodRol = p_cod_rol AND activo = 1)
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND activo = 1)
       OR (v_existe = 0 AND IFNULL(p_password, '') = '') THEN
        SELECT 0 AS procesado;
    ELSEIF v_existe = 1 THEN
        UPDATE usuarios SET rol = p_cod_rol, nombre = TRIM(p_nombre), apellidos = TRIM(IFNULL(p_apellidos, '')),
                            correo = TRIM(IFNULL(p_email, '')), telefono = IFNULL(p_tel1, ''),
                            password = IF(IFNULL(p_password, '') = '', password, p_password),
                            sucursal = v_sucursal, nro_terminal = v_terminal, nom_localizacion = p_nom_localizacion,
                            nombre_impresora = IFNULL(p_nombre_impresora, ''), tamano_papel = IFNULL(NULLIF(p_tipo_papel, ''), '1'),
                            cortar_papel = v_corta, protocolo = IFNULL(p_protocolo, ''), portname = IFNULL(p_portname, ''),
                            baudrate = IFNULL(p_baudrate, ''), parity = IFNULL(p_parity, ''), stopbits = IFNULL(p_stopbits, ''),
                            modo_conexion = v_modo, activo = v_activo, usuario_modifica = IFNULL(p_usuario, ''), fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND usuario = v_cedula;
        IF v_activo = 0 THEN
            UPDATE accesos SET activo = 0, fecha_cierre = NOW() WHERE id_cliente_ws = p_id_cliente_ws AND usuario = v_cedula AND activo = 1;
        END IF;
        SELECT 1 AS procesado;
    ELSE
        INSERT INTO usuarios (id_cliente_ws, usuario, password, nombre, apellidos, correo, telefono, rol, nom_localizacion, modo_conexion,
                              activo, sucursal, nro_terminal, nombre_impresora, tamano_papel, cortar_papel, protocolo, portname,
                              baudrate, parity, stopbits, usuario_creacion, fecha_creacion, usuario_modifica, fecha_modifica)
        VALUES (p_id_cliente_ws, v_cedula, p_password, TRIM(p_nombre), TRIM(IFNULL(p_apellidos, '')), TRIM(IFNULL(p_email, '')),
                IFNULL(p_tel1, ''), p_cod_rol, p_nom_localizacion, v_modo, v_activo, v_sucursal, v_terminal,
                IFNULL(p_nombre_impresora, ''), IFNULL(NULLIF(p_tipo_papel, ''), '1'), v_corta, IFNULL(p_protocolo, ''),
                IFNULL(p_portname, ''), IFNULL(p_baudrate, ''), IFNULL(p_parity, ''), IFNULL(p_stopbits, ''),
                IFNULL(p_usuario, ''), NOW(), IFNULL(p_usuario, ''), NOW());
        SELECT 1 AS procesado;
    END IF;
END $$

-- The paper sizes of the users screen, in its list order: '1' 80mm, '2' 58mm, '3' 75mm, '4' 70mm,
-- '5' 44mm. The index (0 to 4) of a stored size (its key or its width); 0 when unknown.
DROP PROCEDURE IF EXISTS RetornarIndiceTipoPapel $$
CREATE PROCEDURE RetornarIndiceTipoPapel(IN p_tipo_papel VARCHAR(10))
BEGIN
    SELECT CASE REPLACE(TRIM(IFNULL(p_tipo_papel, '')), 'mm', '')
               WHEN '1' THEN 0 WHEN '80' THEN 0 WHEN '2' THEN 1 WHEN '58' THEN 1 WHEN '3' THEN 2 WHEN '75' THEN 2
               WHEN '4' THEN 3 WHEN '70' THEN 3 WHEN '5' THEN 4 WHEN '44' THEN 4 ELSE 0 END AS indice;
END $$

-- The width (as the ticket printing compares it, e.g. '58') of the size at that index of the list.
DROP PROCEDURE IF EXISTS RetornarTipoPapel $$
CREATE PROCEDURE RetornarTipoPapel(IN p_indice INT)
BEGIN
    SELECT ELT(IFNULL(p_indice, 0) + 1, '80', '58', '75', '70', '44') AS tipo_papel;
END $$

-- ---------------------------------------------------------------------------------------------
-- Payment-method accounts
-- ---------------------------------------------------------------------------------------------

-- Adds or updates an account. An empty payment means (the company parameters switching the PayPal
-- account on or off) keeps the account's, or is 99 Otros for a new one. 0 without a name or with a
-- payment means the tax authority has not.
DROP PROCEDURE IF EXISTS ProcesoCuentasFormasdePago $$
CREATE PROCEDURE ProcesoCuentasFormasdePago(IN p_id_cliente_ws INT, IN p_nom_formaPago VARCHAR(100), IN p_observaciones VARCHAR(500),
    IN p_activo VARCHAR(10), IN p_medio_pago VARCHAR(5), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_nombre VARCHAR(100) DEFAULT TRIM(IFNULL(p_nom_formaPago, ''));
    IF IFNULL(p_medio_pago, '') = '' THEN
        SET p_medio_pago = IFNULL((SELECT medio_pago FROM cuentas_formas_pago WHERE id_cliente_ws = p_id_cliente_ws AND nom_formaPago = v_nombre), '99');
    END IF;
    IF v_nombre = '' OR v_nombre = '-' OR NOT EXISTS (SELECT 1 FROM medios_pago WHERE id_medio_pago = p_medio_pago) THEN
        SELECT 0 AS procesado;
    ELSE
        INSERT INTO cuentas_formas_pago (id_cliente_ws, nom_formaPago, observaciones, activo, medio_pago, usuario, fecha,
                                         usuario_creacion, fecha_creacion)
        VALUES (p_id_cliente_ws, v_nombre, IFNULL(p_observaciones, ''), a04_si(p_activo), p_medio_pago, IFNULL(p_usuario, ''), NOW(),
                IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE observaciones = VALUES(observaciones), activo = VALUES(activo), medio_pago = VALUES(medio_pago),
                                usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 1 AS procesado;
    END IF;
END $$

-- The accounts whose name, observations or payment means contain busqueda. Columns by position
-- for the edit: 0 name, 1 observations, 2 active '1'/'0', 8 the payment means code.
DROP PROCEDURE IF EXISTS SelectCuentasFormasdePagoFiltro $$
CREATE PROCEDURE SelectCuentasFormasdePagoFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    SELECT f.nom_formaPago AS `Forma de pago`, f.observaciones AS Observaciones, CAST(f.activo AS CHAR) AS Activo,
           IFNULL(m.medio_pago, f.medio_pago) AS `Medio de pago`, f.usuario_creacion AS `Usuario creación`,
           f.fecha_creacion AS `Fecha creación`, f.usuario AS Usuario, f.fecha AS `Fecha modificación`,
           f.medio_pago AS id_medio_pago
      FROM cuentas_formas_pago f LEFT JOIN medios_pago m ON m.id_medio_pago = f.medio_pago
     WHERE f.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_busqueda, '') = '' OR f.nom_formaPago LIKE CONCAT('%', p_busqueda, '%')
            OR f.observaciones LIKE CONCAT('%', p_busqueda, '%') OR m.medio_pago LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY f.nom_formaPago;
END $$

DROP PROCEDURE IF EXISTS SelectCuentasFormasdePago $$
CREATE PROCEDURE SelectCuentasFormasdePago(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCuentasFormasdePagoFiltro(p_id_cliente_ws, '');
END $$

-- ---------------------------------------------------------------------------------------------
-- Affiliates
-- ---------------------------------------------------------------------------------------------

-- What an affiliate's saved invoices still owe.
DROP FUNCTION IF EXISTS a04_saldo_afiliado $$
CREATE FUNCTION a04_saldo_afiliado(p_id_cliente_ws INT, p_codigo VARCHAR(50)) RETURNS DECIMAL(18,2) READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV)) FROM facturas_pv f
                    WHERE f.id_cliente_ws = p_id_cliente_ws AND f.codigo_afiliado = p_codigo AND f.estado = 'GUARDADA'), 0);
END $$

-- Adds or updates an affiliate. The balance is not taken from the program (it is what the
-- affiliate owes). 0 without a code or a name, with a limit below the balance, or with credit and
-- no limit.
DROP PROCEDURE IF EXISTS ProcesoAfiliados $$
CREATE PROCEDURE ProcesoAfiliados(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_nombre VARCHAR(300), IN p_direccion VARCHAR(500),
    IN p_id_tipo_identificacion VARCHAR(5), IN p_identificacion VARCHAR(30), IN p_telefono VARCHAR(30), IN p_indicador_credito VARCHAR(10),
    IN p_limite DECIMAL(18,2), IN p_dias SMALLINT, IN p_saldo DECIMAL(18,2), IN p_activo VARCHAR(10), IN p_usuario VARCHAR(50),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_codigo VARCHAR(50) DEFAULT TRIM(IFNULL(p_codigo, ''));
    DECLARE v_credito TINYINT DEFAULT a04_si(p_indicador_credito);
    IF v_codigo = '' OR TRIM(IFNULL(p_nombre, '')) = ''
       OR (v_credito = 1 AND IFNULL(p_limite, 0) <= 0)
       OR (v_credito = 1 AND IFNULL(p_limite, 0) < a04_saldo_afiliado(p_id_cliente_ws, v_codigo)) THEN
        SELECT 0 AS procesado;
    ELSE
        INSERT INTO afiliados (id_cliente_ws, codigo, nombre, direccion, id_tipo_identificacion, identificacion, telefono, credito,
                               limite_credito, dias_credito, activo, usuario_creacion, fecha_creacion, usuario, fecha)
        VALUES (p_id_cliente_ws, v_codigo, TRIM(p_nombre), IFNULL(p_direccion, ''), IFNULL(NULLIF(p_id_tipo_identificacion, '0'), ''),
                TRIM(IFNULL(p_identificacion, '')), IFNULL(p_telefono, ''), v_credito, IF(v_credito = 1, p_limite, 0),
                IF(v_credito = 1, IFNULL(p_dias, 0), 0), a04_si(p_activo), IFNULL(p_usuario, ''), NOW(), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nombre = VALUES(nombre), direccion = VALUES(direccion), id_tipo_identificacion = VALUES(id_tipo_identificacion),
                                identificacion = VALUES(identificacion), telefono = VALUES(telefono), credito = VALUES(credito),
                                limite_credito = VALUES(limite_credito), dias_credito = VALUES(dias_credito), activo = VALUES(activo),
                                usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 1 AS procesado;
    END IF;
END $$

-- The affiliates whose code, name or identification contain busqueda. Identificación is
-- "type name-number" as the list screen splits it; Credito and Activo are SI/NO.
DROP PROCEDURE IF EXISTS SelectAfiliadosWSFiltro $$
CREATE PROCEDURE SelectAfiliadosWSFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    SELECT a.codigo AS `Código`, a.nombre AS Nombre, a.direccion AS `Dirección`,
           CONCAT(IFNULL(t.tipo_identificacion, ''), '-', a.identificacion) AS `Identificación`, a.telefono AS `Teléfono`,
           IF(a.credito = 1, 'SI', 'NO') AS Credito, a.limite_credito AS `Limite Crédito`, a.dias_credito AS `Días Crédito`,
           a04_saldo_afiliado(a.id_cliente_ws, a.codigo) AS Saldo, IF(a.activo = 1, 'SI', 'NO') AS Activo
      FROM afiliados a LEFT JOIN tipos_identificacion t ON t.id_tipo_identificacion = a.id_tipo_identificacion
     WHERE a.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_busqueda, '') = '' OR a.codigo LIKE CONCAT('%', p_busqueda, '%') OR a.nombre LIKE CONCAT('%', p_busqueda, '%')
            OR a.identificacion LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY a.nombre;
END $$

DROP PROCEDURE IF EXISTS SelectAfiliados $$
CREATE PROCEDURE SelectAfiliados(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectAfiliadosWSFiltro(p_id_cliente_ws, '');
END $$

DELIMITER ;
