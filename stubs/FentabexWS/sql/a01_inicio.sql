-- Stand-in for FentabexToolsService, area A01 (start, sign-in and session): the lists the screens
-- fill their combos with, users and locations as the session reads them, passwords, the account
-- registration, the plans, the connected users, the master key and the print queue.
-- Tables of catalogues other files seed (monedas, condiciones_venta, medios_pago in a07,
-- tipos_actividades and padron_hacienda in a02, cuentas_formas_pago and roles_sistema in a04) are
-- read at run time. Idempotent.
USE fentabexws;

-- Settings of the maker's own service: url_web is the address of its web pages (served here by
-- FentabexWS's PaginasPedidos on DireccionWeb), imagen_cuentas_fentabex the image of the maker's
-- payment accounts shown with the contract-renewal notice.
CREATE TABLE IF NOT EXISTS parametros_fentabex (
    clave VARCHAR(100) PRIMARY KEY,
    valor VARCHAR(1000) NOT NULL
);
INSERT IGNORE INTO parametros_fentabex (clave, valor) VALUES
    ('url_web', 'http://127.0.0.1:8734'),
    ('imagen_cuentas_fentabex', 'http://127.0.0.1:8734/imagenes/cuentas_fentabex.png');

-- The maker's plans: users (licences) each allows, its monthly price and its payment link. Code
-- '0' is the "choose a plan" row the registration form checks for.
CREATE TABLE IF NOT EXISTS planes_fentabex (
    CodPlan VARCHAR(20) PRIMARY KEY,
    Nombre_plan VARCHAR(100) NOT NULL,
    Cantidad_usuarios INT NOT NULL DEFAULT 0,
    precio_mensual DECIMAL(18,2) NOT NULL DEFAULT 0,
    dias_prueba INT NOT NULL DEFAULT 30,
    link_pago VARCHAR(500) NOT NULL DEFAULT '',
    orden INT NOT NULL DEFAULT 0,
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO planes_fentabex (CodPlan, Nombre_plan, Cantidad_usuarios, precio_mensual, dias_prueba, link_pago, orden) VALUES
    ('0', 'Seleccione un plan', 0, 0, 0, '', 0),
    ('BASICO', 'Plan Básico', 2, 15000, 30, 'http://127.0.0.1/pagos/planes/BASICO', 1),
    ('PYME', 'Plan Pyme', 5, 25000, 30, 'http://127.0.0.1/pagos/planes/PYME', 2),
    ('EMPRESARIAL', 'Plan Empresarial', 15, 60000, 30, 'http://127.0.0.1/pagos/planes/EMPRESARIAL', 3);

-- The master key of the private settings. Only what something stores here opens them: with no row
-- every key typed is refused.
CREATE TABLE IF NOT EXISTS llave_maestra_pv (
    id INT PRIMARY KEY,
    llave_maestra VARCHAR(200) NOT NULL
);

-- Credit terms (Codigo: months; 100 to 103 are day terms), in the order the combos show them.
CREATE TABLE IF NOT EXISTS plazos_credito (
    Codigo VARCHAR(5) PRIMARY KEY,
    Descripcion VARCHAR(50) NOT NULL,
    orden INT NOT NULL
);
INSERT IGNORE INTO plazos_credito (Codigo, Descripcion, orden) VALUES
    ('0', 'No aplica', 0), ('100', '8 Dias', 1), ('101', '15 Dias', 2), ('102', '22 Dias', 3), ('103', '45 Dias', 4),
    ('1', '1 mes', 5), ('2', '2 meses', 6), ('3', '3 meses', 7), ('4', '4 meses', 8), ('5', '5 meses', 9),
    ('6', '6 meses', 10), ('7', '7 meses', 11), ('8', '8 meses', 12), ('9', '9 meses', 13), ('10', '10 meses', 14),
    ('11', '11 meses', 15), ('12', '12 meses', 16), ('18', '18 meses', 17), ('24', '24 meses', 18), ('48', '48 meses', 19);

-- Taxpayer types of the company's parameters.
CREATE TABLE IF NOT EXISTS tipos_contribuyente (
    id_tipo_contribuyente SMALLINT PRIMARY KEY,
    descripcion_contribuyente VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO tipos_contribuyente VALUES
    (1, 'Régimen Tradicional'), (2, 'Régimen Simplificado con envío a Hacienda'), (3, 'Régimen Simplificado sin envío a Hacienda');

-- The print queue of a location: texts the maker's web pages leave to print on the location's
-- printers, which the main menu prints and removes. cola_impresion holds orders, documents and
-- payments (id_facturaPV 0 when not of an invoice); cola_impresion_facturas the new invoices.
-- estado PENDIENTE until printed (then the row is removed) or ERROR with what went wrong.
CREATE TABLE IF NOT EXISTS cola_impresion (
    id_impresion_cola INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    id_facturaPV INT NOT NULL DEFAULT 0,
    nombre_tipo VARCHAR(200) NOT NULL DEFAULT '',
    texto_impresion TEXT NOT NULL,
    estado VARCHAR(20) NOT NULL DEFAULT 'PENDIENTE',
    detalles_estado VARCHAR(1000) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL
);
CREATE TABLE IF NOT EXISTS cola_impresion_facturas (
    id_impresion_cola INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    id_facturaPV INT NOT NULL DEFAULT 0,
    usuario_impresora VARCHAR(200) NOT NULL DEFAULT '',
    texto_impresion TEXT NOT NULL,
    estado VARCHAR(20) NOT NULL DEFAULT 'PENDIENTE',
    detalles_estado VARCHAR(1000) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Catalogues of the combos (Utils.Cargar*)
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectMonedas $$
CREATE PROCEDURE SelectMonedas()
BEGIN
    SELECT id_moneda, nombre_moneda, simbolo FROM monedas WHERE activo = 1 ORDER BY id_moneda;
END $$

DROP PROCEDURE IF EXISTS SelectCondicionVentas $$
CREATE PROCEDURE SelectCondicionVentas()
BEGIN
    SELECT id_condicion_venta, condicion_venta FROM condiciones_venta WHERE activo = 1 ORDER BY id_condicion_venta;
END $$

DROP PROCEDURE IF EXISTS SelectMediosPagos $$
CREATE PROCEDURE SelectMediosPagos()
BEGIN
    SELECT id_medio_pago, medio_pago FROM medios_pago WHERE activo = 1 ORDER BY id_medio_pago;
END $$

-- A DataTable result (the contract's): Codigo, Descripcion.
DROP PROCEDURE IF EXISTS SelectPlazoCredito $$
CREATE PROCEDURE SelectPlazoCredito()
BEGIN
    SELECT Codigo, Descripcion FROM plazos_credito ORDER BY orden;
END $$

-- The day a sale or purchase on credit is due: a day term of plazos_credito ('8 Dias') adds its
-- days, any other code its months.
DROP FUNCTION IF EXISTS a01_vence_plazo $$
CREATE FUNCTION a01_vence_plazo(p_fecha DATETIME, p_plazo INT) RETURNS DATE
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT DATE_ADD(DATE(p_fecha), INTERVAL SUBSTRING_INDEX(Descripcion, ' ', 1) DAY) FROM plazos_credito
                    WHERE Codigo = CAST(p_plazo AS CHAR) AND Descripcion LIKE '% Dias'),
                  DATE_ADD(DATE(p_fecha), INTERVAL IFNULL(p_plazo, 0) MONTH));
END $$

DROP PROCEDURE IF EXISTS SelectTipoContribuyente $$
CREATE PROCEDURE SelectTipoContribuyente()
BEGIN
    SELECT '0' AS id_tipo_contribuyente, 'Seleccione' AS descripcion_contribuyente UNION ALL SELECT CAST(id_tipo_contribuyente AS CHAR), descripcion_contribuyente FROM tipos_contribuyente ORDER BY id_tipo_contribuyente;
END $$

-- The tax authority's economic activities, the '0' "Seleccione" row first.
DROP PROCEDURE IF EXISTS SelectTiposActividades $$
CREATE PROCEDURE SelectTiposActividades()
BEGIN
    SELECT id_tipo_actividad, descripcion_actividad FROM tipos_actividades
     WHERE activo = 1 ORDER BY id_tipo_actividad = '0' DESC, descripcion_actividad;
END $$

-- The economic activities registered for the company (p_es_cliente_fentabex 'S', saved by
-- ProcesoClienteActividades from the company parameters and the locations) or for one of its
-- customers. Columns by position for the grids (id, code, description, main, location) and by name
-- for the combos. A company with none registered yet answers the activity of its account.
DROP PROCEDURE IF EXISTS SelectActividadesCliente $$
CREATE PROCEDURE SelectActividadesCliente(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(5),
    IN p_identificacion VARCHAR(30), IN p_es_cliente_fentabex VARCHAR(1))
BEGIN
    IF IFNULL(p_es_cliente_fentabex, 'N') = 'S' THEN
        SELECT a.id_cliente_actividad, a.codigo AS `Código Actividad`, IFNULL(t.descripcion_actividad, a.codigo) AS Actividad,
               a.ind_principal AS Principal, a.nom_localizacion AS `Localización`
          FROM clientes_ws_actividades a LEFT JOIN tipos_actividades t ON t.id_tipo_actividad = a.codigo
         WHERE a.id_cliente_ws = p_id_cliente_ws AND a.es_cliente_fentabex = 'S'
        UNION ALL
        SELECT 0, c.codigo_actividad, IFNULL(t.descripcion_actividad, c.codigo_actividad), 1, ''
          FROM clientes_ws c LEFT JOIN tipos_actividades t ON t.id_tipo_actividad = c.codigo_actividad
         WHERE c.id_cliente_ws = p_id_cliente_ws AND c.codigo_actividad NOT IN ('', '0')
           AND NOT EXISTS (SELECT 1 FROM clientes_ws_actividades x WHERE x.id_cliente_ws = p_id_cliente_ws AND x.es_cliente_fentabex = 'S')
         ORDER BY Principal DESC, `Código Actividad`;
    ELSE
        SELECT a.id_cliente_actividad, a.codigo AS `Código Actividad`, IFNULL(t.descripcion_actividad, a.codigo) AS Actividad,
               a.ind_principal AS Principal, a.nom_localizacion AS `Localización`
          FROM clientes_ws_actividades a LEFT JOIN tipos_actividades t ON t.id_tipo_actividad = a.codigo
         WHERE a.id_cliente_ws = p_id_cliente_ws AND a.es_cliente_fentabex = 'N'
           AND a.id_tipo_identificacion = IFNULL(p_id_tipo_identificacion, '') AND a.identificacion_cliente = IFNULL(p_identificacion, '')
         ORDER BY a.ind_principal DESC, a.codigo;
    END IF;
END $$

-- The company's active payment accounts; the first row '-' is the "Seleccione" the payment screens
-- expect (Codigo is what a payment records as its form of payment).
DROP PROCEDURE IF EXISTS SelectCuentasFormasdePagoActivas $$
CREATE PROCEDURE SelectCuentasFormasdePagoActivas(IN p_id_cliente_ws INT)
BEGIN
    SELECT '-' AS Codigo, 'Seleccione' AS `Forma de pago`, '' AS Observaciones, '' AS id_medio_pago, '' AS medio_pago
    UNION ALL
    SELECT f.nom_formaPago, f.nom_formaPago, f.observaciones, f.medio_pago, IFNULL(m.medio_pago, '')
      FROM cuentas_formas_pago f LEFT JOIN medios_pago m ON m.id_medio_pago = f.medio_pago
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.activo = 1;
END $$

-- ---------------------------------------------------------------------------------------------
-- Locations
-- ---------------------------------------------------------------------------------------------

-- Every location of the company. The locations screen reads the first five columns by position
-- (name, observations, active '1'/'0', trade name, logo); combos bind Localización/Codigo.
DROP PROCEDURE IF EXISTS SelectLocalizacionPV $$
CREATE PROCEDURE SelectLocalizacionPV(IN p_id_cliente_ws INT)
BEGIN
    SELECT l.nom_localizacion AS `Localización`, l.observaciones AS Observaciones, CAST(l.activo AS CHAR) AS Activo,
           l.nombre_comercial AS `Nombre Comercial`, l.logo AS Logo, l.nom_localizacion AS Codigo,
           l.sucursal AS Sucursal, l.nro_terminal AS Terminal
      FROM localizaciones l
     WHERE l.id_cliente_ws = p_id_cliente_ws
     ORDER BY l.nom_localizacion;
END $$

-- The active locations, after a first row that stands for none chosen (Codigo ''): the screens
-- that offer "the other locations" drop it with Rows.RemoveAt(0).
DROP PROCEDURE IF EXISTS SelectLocalizacionPVActivas $$
CREATE PROCEDURE SelectLocalizacionPVActivas(IN p_id_cliente_ws INT)
BEGIN
    SELECT Codigo, `Localización`, NombreComercial, Logo FROM (
        SELECT 0 AS o, '' AS Codigo, 'Seleccionar...' AS `Localización`, '' AS NombreComercial, '' AS Logo
        UNION ALL
        SELECT 1, l.nom_localizacion, l.nom_localizacion, l.nombre_comercial, l.logo
          FROM localizaciones l WHERE l.id_cliente_ws = p_id_cliente_ws AND l.activo = 1) x
     ORDER BY o, Codigo;
END $$

-- ---------------------------------------------------------------------------------------------
-- Users
-- ---------------------------------------------------------------------------------------------

-- The users of the company whose name, surname, login or e-mail contains busqueda; a busqueda
-- equal to a login puts that user first (Utils.obtnerConfiguracionDispositivosUsuariosFentabex
-- reads row 0). The users screen reads columns by position: 0 and 2 to 10 and 15 to 22, and
-- "modo conexión" by name.
DROP PROCEDURE IF EXISTS SelectClientesdeUSUARIOSWSFiltro $$
CREATE PROCEDURE SelectClientesdeUSUARIOSWSFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200))
BEGIN
    SELECT u.rol AS CodRol, IFNULL(r.Nombre_rol, u.rol) AS Rol, u.usuario AS cedula, u.nombre, u.apellidos, u.correo AS email,
           u.telefono AS tel1, IFNULL(u.sucursal, l.sucursal) AS sucursal, IFNULL(u.nro_terminal, l.nro_terminal) AS nro_terminal,
           u.nom_localizacion, CAST(u.activo AS CHAR) AS Activo, u.usuario AS Usuario,
           u.usuario_creacion AS Usuariocreacion, u.fecha_creacion AS fechacreacion, u.fecha_modifica AS fechaupdate,
           IFNULL(u.nombre_impresora, l.nombre_impresora) AS nombre_impresora, IFNULL(u.tamano_papel, '1') AS tamano_papel,
           IFNULL(u.cortar_papel, l.cortar_papel) AS cortar_papel,
           u.protocolo, u.portname, u.baudrate, u.parity, u.stopbits,
           IF(u.modo_conexion = 'CONEXION', 'ESTANDAR', u.modo_conexion) AS `modo conexión`
      FROM usuarios u
      LEFT JOIN roles_sistema r ON r.CodRol = u.rol
      LEFT JOIN localizaciones l ON l.id_cliente_ws = u.id_cliente_ws AND l.nom_localizacion = u.nom_localizacion
     WHERE u.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_busqueda, '') = '' OR u.usuario LIKE CONCAT('%', p_busqueda, '%') OR u.nombre LIKE CONCAT('%', p_busqueda, '%')
            OR u.apellidos LIKE CONCAT('%', p_busqueda, '%') OR u.correo LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY u.usuario = IFNULL(p_busqueda, '') DESC, u.nombre, u.apellidos;
END $$

-- The active users of a location (all locations with an empty one) matching busqueda: name in
-- column 0 and login in column 1 (the pick lists), plus the role and password the supervisor
-- authorisation checks.
DROP PROCEDURE IF EXISTS SelectUSUARIOSActivosFiltro $$
CREATE PROCEDURE SelectUSUARIOSActivosFiltro(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_busqueda VARCHAR(200))
BEGIN
    SELECT TRIM(CONCAT(u.nombre, ' ', u.apellidos)) AS Nombre, u.usuario AS USUARIO, u.rol AS CodRol,
           IFNULL(r.Nombre_rol, u.rol) AS Rol, u.nom_localizacion AS `Localización`, u.password AS Password
      FROM usuarios u LEFT JOIN roles_sistema r ON r.CodRol = u.rol
     WHERE u.id_cliente_ws = p_id_cliente_ws AND u.activo = 1
       AND (IFNULL(p_nom_localizacion, '') = '' OR u.nom_localizacion = p_nom_localizacion)
       AND (IFNULL(p_busqueda, '') = '' OR u.usuario LIKE CONCAT('%', p_busqueda, '%') OR u.nombre LIKE CONCAT('%', p_busqueda, '%')
            OR u.apellidos LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY u.nombre, u.apellidos;
END $$

-- Table 0: the user (none when it does not exist or usuario is empty). Table 1: the e-mail to
-- write to (the user's, or the company's when the user has none or none is given) and url_web, the
-- address of the maker's web pages.
DROP PROCEDURE IF EXISTS SelectUsuario $$
CREATE PROCEDURE SelectUsuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    SELECT u.usuario, u.nombre, u.apellidos, u.correo, u.telefono, u.rol AS CodRol, u.nom_localizacion, u.modo_conexion,
           CAST(u.activo AS CHAR) AS Activo
      FROM usuarios u WHERE u.id_cliente_ws = p_id_cliente_ws AND u.usuario = IFNULL(p_usuario, '');
    SELECT IFNULL(NULLIF((SELECT u.correo FROM usuarios u WHERE u.id_cliente_ws = p_id_cliente_ws AND u.usuario = IFNULL(p_usuario, '')), ''),
                  c.correo) AS correo,
           (SELECT valor FROM parametros_fentabex WHERE clave = 'url_web') AS url_web
      FROM clientes_ws c WHERE c.id_cliente_ws = p_id_cliente_ws;
END $$

-- Changes the password of user cedula (done by Usuario): 1 when the user exists.
DROP PROCEDURE IF EXISTS ProcesoCambioPassWord $$
CREATE PROCEDURE ProcesoCambioPassWord(IN p_id_cliente_ws INT, IN p_cedula VARCHAR(50), IN p_password VARCHAR(200),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF IFNULL(p_password, '') = '' OR NOT EXISTS (SELECT 1 FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_cedula) THEN
        SELECT 0 AS procesado;
    ELSE
        UPDATE usuarios SET password = p_password, token_reset = NULL, token_reset_limite = NULL,
                            usuario_modifica = IFNULL(p_usuario, ''), fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_cedula;
        SELECT 1 AS procesado;
    END IF;
END $$

-- Starts the recovery of a user's password: a reset key valid for a day, sent by e-mail (recorded
-- in correos_enviados) to the address given. 1 when the user exists and there is an address.
DROP PROCEDURE IF EXISTS ResetearPasswordUsuario $$
CREATE PROCEDURE ResetearPasswordUsuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_correo VARCHAR(200))
BEGIN
    DECLARE v_token VARCHAR(100);
    DECLARE v_nombre VARCHAR(400);
    SELECT TRIM(CONCAT(nombre, ' ', apellidos)) INTO v_nombre FROM usuarios
     WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario AND activo = 1;
    IF v_nombre IS NULL OR IFNULL(p_correo, '') = '' THEN
        SELECT 0 AS enviado;
    ELSE
        SET v_token = REPLACE(UUID(), '-', '');
        UPDATE usuarios SET token_reset = v_token, token_reset_limite = NOW() + INTERVAL 1 DAY
         WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario;
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (p_id_cliente_ws, 'RecuperarPassword', p_correo, 'Recuperación de contraseña PV FENTABEX', v_nombre,
                CONCAT('Para definir una nueva contraseña del usuario ', p_usuario, ' (ID FENTABEX ', p_id_cliente_ws,
                       ') abra este enlace antes de 24 horas: ',
                       (SELECT valor FROM parametros_fentabex WHERE clave = 'url_web'),
                       '/Account/ResetPassword?id_cliente_ws=', p_id_cliente_ws, '&usuario=', p_usuario, '&token=', v_token),
                NOW());
        SELECT 1 AS enviado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Registration of a new company account, plans, contract
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectPlanesFentabex $$
CREATE PROCEDURE SelectPlanesFentabex()
BEGIN
    SELECT CodPlan, Nombre_plan, Cantidad_usuarios, precio_mensual, link_pago
      FROM planes_fentabex WHERE activo = 1 ORDER BY orden;
END $$

DROP PROCEDURE IF EXISTS SelectPlanesFentabexFiltro $$
CREATE PROCEDURE SelectPlanesFentabexFiltro(IN p_cod_plan VARCHAR(20))
BEGIN
    SELECT CodPlan, Nombre_plan, Cantidad_usuarios, precio_mensual, link_pago
      FROM planes_fentabex WHERE activo = 1 AND CodPlan = p_cod_plan AND CodPlan <> '0';
END $$

-- The images of the maker's pages the program shows.
DROP PROCEDURE IF EXISTS SelectImagenesPV $$
CREATE PROCEDURE SelectImagenesPV()
BEGIN
    SELECT (SELECT valor FROM parametros_fentabex WHERE clave = 'imagen_cuentas_fentabex') AS cuentas_fentabex;
END $$

-- Registers a company account for the person identified by cedula with the plan chosen (the
-- contract's parameter Usuario carries its CodPlan): the account (its licences and trial days are
-- the plan's), its location PRINCIPAL and its administrator, whose login is the cedula; a welcome
-- e-mail is recorded. NEWWOLKID is the new ID FENTABEX, empty when nothing was created (the
-- identification already has an account, or the plan or a field is missing).
DROP PROCEDURE IF EXISTS ProcesorRegistroClienteNuevoFentabex $$
CREATE PROCEDURE ProcesorRegistroClienteNuevoFentabex(IN p_cedula VARCHAR(30), IN p_nombre VARCHAR(200), IN p_apellidos VARCHAR(200),
    IN p_email VARCHAR(200), IN p_tel1 VARCHAR(30), IN p_password VARCHAR(200), IN p_codigo VARCHAR(50), IN p_cod_plan VARCHAR(20),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id INT;
    DECLARE v_licencias INT;
    DECLARE v_dias INT;
    DECLARE v_cedula VARCHAR(30) DEFAULT REPLACE(TRIM(IFNULL(p_cedula, '')), ' ', '');
    SELECT Cantidad_usuarios, dias_prueba INTO v_licencias, v_dias FROM planes_fentabex
     WHERE CodPlan = p_cod_plan AND CodPlan <> '0' AND activo = 1;
    IF v_licencias IS NULL OR v_cedula = '' OR TRIM(IFNULL(p_nombre, '')) = '' OR TRIM(IFNULL(p_email, '')) = ''
       OR IFNULL(p_password, '') = '' OR EXISTS (SELECT 1 FROM clientes_ws WHERE identificacion = v_cedula) THEN
        SELECT '' AS NEWWOLKID;
    ELSE
        SELECT GREATEST(IFNULL(MAX(id_cliente_ws), 0) + 1, 10000) INTO v_id FROM clientes_ws;
        INSERT INTO clientes_ws (id_cliente_ws, nombre, identificacion, id_tipo_identificacion, correo, telefono,
                                 conexiones_permitidas, cod_plan, codigo_agente, fecha_registro, fecha_vencimiento)
        VALUES (v_id, TRIM(CONCAT(TRIM(p_nombre), ' ', TRIM(IFNULL(p_apellidos, '')))), v_cedula,
                CASE WHEN CHAR_LENGTH(v_cedula) = 9 THEN '01' WHEN CHAR_LENGTH(v_cedula) = 10 AND LEFT(v_cedula, 1) = '3' THEN '02'
                     WHEN CHAR_LENGTH(v_cedula) IN (11, 12) THEN '03' ELSE '04' END,
                TRIM(p_email), IFNULL(p_tel1, ''), v_licencias, p_cod_plan, IFNULL(p_codigo, 'AUTO'), NOW(),
                CURDATE() + INTERVAL v_dias DAY);
        INSERT INTO localizaciones (id_cliente_ws, nom_localizacion, sucursal, nro_terminal, usuario, fecha)
        VALUES (v_id, 'PRINCIPAL', '001', '00001', v_cedula, NOW());
        INSERT INTO usuarios (id_cliente_ws, usuario, password, nombre, apellidos, correo, telefono, rol, nom_localizacion,
                              usuario_creacion, fecha_creacion)
        VALUES (v_id, v_cedula, p_password, TRIM(p_nombre), TRIM(IFNULL(p_apellidos, '')), TRIM(p_email), IFNULL(p_tel1, ''),
                '01', 'PRINCIPAL', v_cedula, NOW());
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (v_id, 'RegistroClienteNuevo', TRIM(p_email), 'Bienvenido a PV FENTABEX',
                TRIM(CONCAT(TRIM(p_nombre), ' ', TRIM(IFNULL(p_apellidos, '')))),
                CONCAT('Su ID FENTABEX es ', v_id, '. Usuario: ', v_cedula, '. Plan: ',
                       (SELECT Nombre_plan FROM planes_fentabex WHERE CodPlan = p_cod_plan), '.'), NOW());
        SELECT CAST(v_id AS CHAR) AS NEWWOLKID;
    END IF;
END $$

-- The master key stored, NULL when none is: the dialog then refuses every key.
DROP PROCEDURE IF EXISTS SelectLlaveMaestraPV $$
CREATE PROCEDURE SelectLlaveMaestraPV()
BEGIN
    SELECT (SELECT llave_maestra FROM llave_maestra_pv ORDER BY id LIMIT 1) AS llave_maestra;
END $$

-- ---------------------------------------------------------------------------------------------
-- Connected users
-- ---------------------------------------------------------------------------------------------

-- The open sessions of the company matching usuarioBuscar, and their totals. modoMostrar
-- 'PORLOCALIZACION' lists only the sessions of the location of usuario and adds, as table 1, how
-- many are open in the other locations. Otherwise: 0 sessions, 1 total, 2 by location,
-- 3 UsuariosConectados (distinct users), 4 by platform, 5 the plan and its licences.
DROP PROCEDURE IF EXISTS SelectUsuariosConectados $$
CREATE PROCEDURE SelectUsuariosConectados(IN p_id_cliente_ws INT, IN p_usuario_buscar VARCHAR(100), IN p_usuario VARCHAR(50),
    IN p_modo VARCHAR(20))
BEGIN
    DECLARE v_localizacion VARCHAR(100) DEFAULT NULL;
    CALL cerrar_sesiones_inactivas(p_id_cliente_ws);
    IF IFNULL(p_modo, '') = 'PORLOCALIZACION' THEN
        SELECT nom_localizacion INTO v_localizacion FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario;
    END IF;

    SELECT a.id_acceso AS id, a.usuario AS USUARIO, TRIM(CONCAT(IFNULL(u.nombre, ''), ' ', IFNULL(u.apellidos, ''))) AS NOMBRE,
           a.nom_localizacion AS LOCALIZACION,
           CASE a.plataforma WHEN 1 THEN 'DESK' WHEN 2 THEN 'WEB' WHEN 3 THEN 'MOVIL' ELSE CAST(a.plataforma AS CHAR) END AS PLATAFORMA,
           a.nombre_dispositivo AS DISPOSITIVO, a.direccion_ip AS IP, a.fecha_inicio AS INICIO, a.ultima_interaccion AS ULTIMA_INTERACCION
      FROM accesos a LEFT JOIN usuarios u ON u.id_cliente_ws = a.id_cliente_ws AND u.usuario = a.usuario
     WHERE a.id_cliente_ws = p_id_cliente_ws AND a.activo = 1
       AND (v_localizacion IS NULL OR a.nom_localizacion = v_localizacion)
       AND (IFNULL(p_usuario_buscar, '') = '' OR a.usuario LIKE CONCAT('%', p_usuario_buscar, '%')
            OR u.nombre LIKE CONCAT('%', p_usuario_buscar, '%') OR u.apellidos LIKE CONCAT('%', p_usuario_buscar, '%'))
     ORDER BY a.fecha_inicio;

    IF v_localizacion IS NOT NULL THEN
        SELECT COUNT(*) AS totalOtrasLocalizaciones FROM accesos
         WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1 AND nom_localizacion <> v_localizacion;
    END IF;
    SELECT COUNT(*) AS total FROM accesos WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1;
    SELECT nom_localizacion AS LOCALIZACION, COUNT(*) AS total FROM accesos
     WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1 GROUP BY nom_localizacion ORDER BY nom_localizacion;
    SELECT COUNT(DISTINCT usuario) AS UsuariosConectados FROM accesos WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1;
    SELECT CASE plataforma WHEN 1 THEN 'DESK' WHEN 2 THEN 'WEB' WHEN 3 THEN 'MOVIL' ELSE CAST(plataforma AS CHAR) END AS PLATAFORMA,
           COUNT(*) AS total
      FROM accesos WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1 GROUP BY plataforma ORDER BY plataforma;
    SELECT c.cod_plan AS CodPlan, IFNULL(p.Nombre_plan, c.cod_plan) AS Nombre_plan, c.conexiones_permitidas AS Cantidad_usuarios
      FROM clientes_ws c LEFT JOIN planes_fentabex p ON p.CodPlan = c.cod_plan
     WHERE c.id_cliente_ws = p_id_cliente_ws;
END $$

-- ---------------------------------------------------------------------------------------------
-- The tax authority's registry, encodings
-- ---------------------------------------------------------------------------------------------

-- The registry's data of an identification (TipoIdentifica 0) or of the names containing the text
-- (any other TipoIdentifica).
DROP PROCEDURE IF EXISTS CargarClientesPADRON $$
CREATE PROCEDURE CargarClientesPADRON(IN p_tipo_busqueda INT, IN p_valor VARCHAR(300))
BEGIN
    SELECT p.identificacion, p.tipo_identificacion, p.nombre, p.nom_nombre, p.nom_primer_apellido, p.nom_segundo_apellido,
           p.regimen, p.codigo_regimen
      FROM padron_hacienda p
     WHERE (IFNULL(p_tipo_busqueda, 0) = 0 AND p.identificacion = REPLACE(TRIM(IFNULL(p_valor, '')), '-', ''))
        OR (IFNULL(p_tipo_busqueda, 0) <> 0 AND TRIM(IFNULL(p_valor, '')) <> '' AND p.nombre LIKE CONCAT('%', TRIM(p_valor), '%'))
     ORDER BY p.nombre;
END $$

-- The query string of a sign-in on the maker's web pages, encoded (base 64, URL-safe) as those
-- pages take it.
DROP PROCEDURE IF EXISTS EncodingQueryString $$
CREATE PROCEDURE EncodingQueryString(IN p_query VARCHAR(4000))
BEGIN
    SELECT REPLACE(REPLACE(REPLACE(REPLACE(TO_BASE64(CONVERT(IFNULL(p_query, '') USING utf8mb4)), '\n', ''), '+', '-'), '/', '_'), '=', '')
        AS codificado;
END $$

-- The tax data the electronic documents need (a Dictionary in the contract: the columns of the one
-- row): the company's identification and the tax-authority credentials the company parameters
-- stored (GuardarDatosHacienda of a05_parametros.sql: clientes_ws.conf_tributaria, the encrypted
-- JSON Usuario, Contrasenia, pin, certificado_url). No row while they are not stored.
DROP PROCEDURE IF EXISTS ObtenerDatosTributarios $$
CREATE PROCEDURE ObtenerDatosTributarios(IN p_id_cliente_ws VARCHAR(20))
BEGIN
    SELECT t.tipoIdentificacionEmisor, t.numeroIdentificacionEmisor, t.nombreEmisor,
           IFNULL(NULLIF(t.certificado_url, ''), JSON_VALUE(t.datos, '$.certificado_url')) AS certificado_url,
           IFNULL(JSON_VALUE(t.datos, '$.pin'), '') AS pin, IFNULL(JSON_VALUE(t.datos, '$.Usuario'), '') AS usuario_hacienda,
           IFNULL(JSON_VALUE(t.datos, '$.Contrasenia'), '') AS password_hacienda
      FROM (SELECT c.id_tipo_identificacion AS tipoIdentificacionEmisor, c.identificacion AS numeroIdentificacionEmisor,
                   c.nombre AS nombreEmisor, c.certificado_url, a05_desencriptar(c.conf_tributaria) AS datos
              FROM clientes_ws c WHERE c.id_cliente_ws = p_id_cliente_ws) t
     WHERE JSON_VALID(t.datos) AND JSON_TYPE(t.datos) = 'OBJECT';
END $$

-- The data of an invoice's ticket (a reprint, and the customer's e-mails the note screens send
-- to, table 7): the same tables as ObtenerInformacionFactura of a07_ventas.sql.
DROP PROCEDURE IF EXISTS ProcesoImprimirTicket $$
CREATE PROCEDURE ProcesoImprimirTicket(IN p_id_cliente_ws INT, IN p_id_facturaPV INT)
BEGIN
    CALL ObtenerInformacionFactura(p_id_cliente_ws, p_id_facturaPV);
END $$

-- ---------------------------------------------------------------------------------------------
-- Print queue (MenuPrincipal's timer when HabilitarProcesoColaImpresion is 'True')
-- ---------------------------------------------------------------------------------------------

-- The printer of a job: the location's printer of that type (impresoras_cliente of the restaurant
-- settings), the location's ticket printer for an empty type, or the name given.
DROP FUNCTION IF EXISTS a01_impresora_cola $$
CREATE FUNCTION a01_impresora_cola(p_id_cliente_ws INT, p_nom_localizacion VARCHAR(100), p_tipo VARCHAR(200))
RETURNS VARCHAR(200) READS SQL DATA
BEGIN
    DECLARE v_nombre VARCHAR(200) DEFAULT NULL;
    IF IFNULL(p_tipo, '') = '' THEN
        SELECT nombre_impresora INTO v_nombre FROM localizaciones
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion;
    ELSE
        SELECT nombre INTO v_nombre FROM impresoras_cliente
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND tipo = p_tipo
         ORDER BY id_impresora LIMIT 1;
    END IF;
    RETURN IFNULL(v_nombre, IFNULL(p_tipo, ''));
END $$

-- The jobs of a location waiting to print (estado '' = PENDIENTE and ERROR, retried; otherwise
-- that state): table 0 the ones of no invoice, table 1 those of invoices not saved yet (orders,
-- pre-invoices), table 2 those of saved invoices (receipts of their payments).
DROP PROCEDURE IF EXISTS SelectPendientesImpresionColaEstado $$
CREATE PROCEDURE SelectPendientesImpresionColaEstado(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_estado VARCHAR(20))
BEGIN
    SELECT c.id_impresion_cola, c.id_facturaPV, a01_impresora_cola(c.id_cliente_ws, c.nom_localizacion, c.nombre_tipo) AS IMPRESORA,
           c.texto_impresion, c.estado, c.detalles_estado, c.usuario, c.fecha
      FROM cola_impresion c
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.nom_localizacion = p_nom_localizacion
       AND (IFNULL(p_estado, '') = '' OR c.estado = p_estado) AND c.id_facturaPV = 0
     ORDER BY c.id_impresion_cola;
    SELECT c.id_impresion_cola, c.id_facturaPV, a01_impresora_cola(c.id_cliente_ws, c.nom_localizacion, c.nombre_tipo) AS IMPRESORA,
           c.texto_impresion, c.estado, c.detalles_estado, c.usuario, c.fecha
      FROM cola_impresion c
      LEFT JOIN facturas_pv f ON f.id_cliente_ws = c.id_cliente_ws AND f.id_facturaPV = c.id_facturaPV
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.nom_localizacion = p_nom_localizacion
       AND (IFNULL(p_estado, '') = '' OR c.estado = p_estado) AND c.id_facturaPV <> 0 AND IFNULL(f.estado, '') <> 'GUARDADA'
     ORDER BY c.id_impresion_cola;
    SELECT c.id_impresion_cola, c.id_facturaPV, a01_impresora_cola(c.id_cliente_ws, c.nom_localizacion, c.nombre_tipo) AS IMPRESORA,
           c.texto_impresion, c.estado, c.detalles_estado, c.usuario, c.fecha
      FROM cola_impresion c
      JOIN facturas_pv f ON f.id_cliente_ws = c.id_cliente_ws AND f.id_facturaPV = c.id_facturaPV
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.nom_localizacion = p_nom_localizacion
       AND (IFNULL(p_estado, '') = '' OR c.estado = p_estado) AND c.id_facturaPV <> 0 AND f.estado = 'GUARDADA'
     ORDER BY c.id_impresion_cola;
END $$

-- The new invoices of a location waiting to print, on the printer of the user who made them.
DROP PROCEDURE IF EXISTS SelectFacturasPendientesImpresionColaEstado $$
CREATE PROCEDURE SelectFacturasPendientesImpresionColaEstado(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_estado VARCHAR(20))
BEGIN
    SELECT c.id_impresion_cola, c.id_facturaPV,
           IF(c.usuario_impresora <> '', c.usuario_impresora,
              IFNULL((SELECT NULLIF(u.nombre_impresora, '') FROM usuarios u WHERE u.id_cliente_ws = c.id_cliente_ws AND u.usuario = c.usuario),
                     a01_impresora_cola(c.id_cliente_ws, c.nom_localizacion, ''))) AS IMPRESORA,
           c.texto_impresion, c.estado, c.detalles_estado, c.usuario, c.fecha
      FROM cola_impresion_facturas c
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.nom_localizacion = p_nom_localizacion
       AND (IFNULL(p_estado, '') = '' OR c.estado = p_estado)
     ORDER BY c.id_impresion_cola;
END $$

-- Adds a job (id_impresion_cola 0) or records the state of one (after a failed print). 1 when done.
DROP PROCEDURE IF EXISTS ProcesoPendienteImpresionColas $$
CREATE PROCEDURE ProcesoPendienteImpresionColas(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_nom_localizacion VARCHAR(100),
    IN p_nombre_tipo VARCHAR(200), IN p_texto TEXT, IN p_estado VARCHAR(20), IN p_detalles VARCHAR(1000), IN p_id_impresion_cola INT,
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF IFNULL(p_id_impresion_cola, 0) = 0 THEN
        IF IFNULL(p_texto, '') = '' THEN
            SELECT 0 AS procesado;
        ELSE
            INSERT INTO cola_impresion (id_cliente_ws, nom_localizacion, id_facturaPV, nombre_tipo, texto_impresion, estado,
                                        detalles_estado, usuario, fecha)
            VALUES (p_id_cliente_ws, p_nom_localizacion, IFNULL(p_id_facturaPV, 0), IFNULL(p_nombre_tipo, ''), p_texto,
                    IFNULL(NULLIF(p_estado, ''), 'PENDIENTE'), IFNULL(p_detalles, ''), IFNULL(p_usuario, ''), NOW());
            SELECT 1 AS procesado;
        END IF;
    ELSE
        UPDATE cola_impresion SET estado = IFNULL(NULLIF(p_estado, ''), estado), detalles_estado = IFNULL(p_detalles, ''), fecha = NOW()
         WHERE id_impresion_cola = p_id_impresion_cola AND id_cliente_ws = p_id_cliente_ws;
        SELECT ROW_COUNT() > 0 AS procesado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoFacturaPendienteImpresionColas $$
CREATE PROCEDURE ProcesoFacturaPendienteImpresionColas(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_nom_localizacion VARCHAR(100),
    IN p_usuario_impresora VARCHAR(200), IN p_texto TEXT, IN p_estado VARCHAR(20), IN p_detalles VARCHAR(1000), IN p_id_impresion_cola INT,
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF IFNULL(p_id_impresion_cola, 0) = 0 THEN
        IF IFNULL(p_texto, '') = '' THEN
            SELECT 0 AS procesado;
        ELSE
            INSERT INTO cola_impresion_facturas (id_cliente_ws, nom_localizacion, id_facturaPV, usuario_impresora, texto_impresion,
                                                 estado, detalles_estado, usuario, fecha)
            VALUES (p_id_cliente_ws, p_nom_localizacion, IFNULL(p_id_facturaPV, 0), IFNULL(p_usuario_impresora, ''), p_texto,
                    IFNULL(NULLIF(p_estado, ''), 'PENDIENTE'), IFNULL(p_detalles, ''), IFNULL(p_usuario, ''), NOW());
            SELECT 1 AS procesado;
        END IF;
    ELSE
        UPDATE cola_impresion_facturas SET estado = IFNULL(NULLIF(p_estado, ''), estado), detalles_estado = IFNULL(p_detalles, ''),
                                           fecha = NOW()
         WHERE id_impresion_cola = p_id_impresion_cola AND id_cliente_ws = p_id_cliente_ws;
        SELECT ROW_COUNT() > 0 AS procesado;
    END IF;
END $$

-- A printed job leaves the queue; answers the jobs still waiting in that location.
DROP PROCEDURE IF EXISTS EliminarPendientesImpresionCola $$
CREATE PROCEDURE EliminarPendientesImpresionCola(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_impresion_cola INT,
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DELETE FROM cola_impresion
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND id_impresion_cola = p_id_impresion_cola;
    SELECT ROW_COUNT() AS eliminados,
           (SELECT COUNT(*) FROM cola_impresion WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) AS pendientes;
END $$

DROP PROCEDURE IF EXISTS EliminarFacturasPendientesImpresionCola $$
CREATE PROCEDURE EliminarFacturasPendientesImpresionCola(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100),
    IN p_id_impresion_cola INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DELETE FROM cola_impresion_facturas
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND id_impresion_cola = p_id_impresion_cola;
    SELECT ROW_COUNT() AS eliminados,
           (SELECT COUNT(*) FROM cola_impresion_facturas WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion)
               AS pendientes;
END $$

DELIMITER ;
