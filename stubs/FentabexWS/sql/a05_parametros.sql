-- Stand-in for the remote service FentabexToolsService, area A05 (company and program settings):
-- the company's own data (identification, names, logo, tax-authority credentials kept encrypted,
-- certificate), its settings as attribute/value pairs, the consecutive numbers of its documents,
-- its exchange rates, the mail settings and the copies of the register closing, the touch-screen
-- buttons, kitchen printers and tables of the restaurant screens, the CABYS assignment of products
-- and the products a store publishes in a social-network catalogue. Loaded by FentabexWS at start
-- after 00_inicio.sql; idempotent.
USE fentabexws;

-- ---------------------------------------------------------------------------------------------
-- The company's own data, beside what 00_inicio.sql keeps of it. conf_tributaria holds the
-- tax-authority credentials (ATV user, password, certificate pin and certificate URL) as the
-- encrypted text EncriptarData made of their JSON.
-- ---------------------------------------------------------------------------------------------
ALTER TABLE clientes_ws
    ADD COLUMN IF NOT EXISTS id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS nombre_comercial VARCHAR(300) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS id_tipo_cliente VARCHAR(2) NOT NULL DEFAULT '0',
    ADD COLUMN IF NOT EXISTS id_tipo_contribuyente VARCHAR(2) NOT NULL DEFAULT '0',
    ADD COLUMN IF NOT EXISTS conf_tributaria TEXT NULL,
    ADD COLUMN IF NOT EXISTS certificado_url VARCHAR(500) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS certificado_estado VARCHAR(5) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_certificado DATETIME NULL,
    ADD COLUMN IF NOT EXISTS syncpoint_gs VARCHAR(300) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS password_gs VARCHAR(300) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS usuario_modifica VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_modifica DATETIME NULL,
    -- Wide enough for the regimes the program compares (SimplificadoConHacienda...).
    MODIFY COLUMN regimen VARCHAR(30) NOT NULL DEFAULT 'TRADICIONAL';

ALTER TABLE configuracion_cliente_ws
    ADD COLUMN IF NOT EXISTS usuario VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_modifica DATETIME NULL;

-- The server's own settings (not a company's): the key it encrypts data with. A key made once per
-- database, never sent to the program.
CREATE TABLE IF NOT EXISTS parametros_servidor (
    clave VARCHAR(100) PRIMARY KEY,
    valor VARCHAR(1000) NOT NULL
);
INSERT IGNORE INTO parametros_servidor (clave, valor) VALUES ('LlaveEncripcion', SHA2(CONCAT(UUID(), RAND()), 256));

-- The last consecutive number of each document type per company, branch and terminal (the same
-- table a07_ventas.sql numbers the documents with; created here first, with who changed it).
CREATE TABLE IF NOT EXISTS consecutivos_hacienda (
    id_cliente_ws INT NOT NULL,
    tipo_documento VARCHAR(2) NOT NULL,
    sucursal VARCHAR(3) NOT NULL,
    nro_terminal VARCHAR(5) NOT NULL,
    ultimo BIGINT NOT NULL DEFAULT 0,
    PRIMARY KEY (id_cliente_ws, tipo_documento, sucursal, nro_terminal)
);
ALTER TABLE consecutivos_hacienda
    ADD COLUMN IF NOT EXISTS usuario VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS fecha_modifica DATETIME NULL;

-- Who gets a copy of the register closing of each location.
CREATE TABLE IF NOT EXISTS correos_copia_cierre_caja (
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    correos VARCHAR(1000) NOT NULL,
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modifica DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion)
);

-- The sender a mail went out from (the company's own account when it set one up).
ALTER TABLE correos_enviados ADD COLUMN IF NOT EXISTS remitente VARCHAR(300) NOT NULL DEFAULT '';

-- Restaurant screens (a09_restaurante.sql reads them; same definitions).
CREATE TABLE IF NOT EXISTS mesas_pv (
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    id_mesa INT NOT NULL,
    nom_mesa VARCHAR(100) NOT NULL,
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion, id_mesa)
);
CREATE TABLE IF NOT EXISTS productos_config_tactil (
    id_linea INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    descripcion_producto VARCHAR(100) NOT NULL,
    color VARCHAR(20) NOT NULL DEFAULT '#FFFFFF',
    valor VARCHAR(1) NOT NULL DEFAULT '1',
    nombre_tipo VARCHAR(20) NOT NULL DEFAULT 'DOBLE-FUNCION',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL
);
CREATE TABLE IF NOT EXISTS impresoras_cliente (
    id_impresora INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nombre VARCHAR(200) NOT NULL,
    tamano_papel VARCHAR(10) NOT NULL DEFAULT '80mm',
    cortar_papel INT NOT NULL DEFAULT 1,
    tipo VARCHAR(20) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL
);

-- The products a store publishes in a social-network catalogue (what the real server sends to the
-- network's catalogue API is recorded here): one row per product of the store's location.
CREATE TABLE IF NOT EXISTS catalogo_redes_productos (
    id_cliente_ws INT NOT NULL,
    nom_localizacion_virtual VARCHAR(100) NOT NULL,
    id_catalogo VARCHAR(200) NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nombre VARCHAR(300) NOT NULL,
    precio DECIMAL(18,2) NOT NULL,
    moneda VARCHAR(5) NOT NULL,
    disponibilidad VARCHAR(20) NOT NULL,
    url VARCHAR(1000) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, nom_localizacion_virtual, id_catalogo, codigo_producto)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers (not operations).
-- ---------------------------------------------------------------------------------------------

-- Reversible encryption of the server (AES with the server's key, as base64 text).
DROP FUNCTION IF EXISTS a05_encriptar $$
CREATE FUNCTION a05_encriptar(p_texto TEXT) RETURNS TEXT
    READS SQL DATA
BEGIN
    IF p_texto IS NULL OR p_texto = '' THEN
        RETURN '';
    END IF;
    RETURN REPLACE(TO_BASE64(AES_ENCRYPT(CONVERT(p_texto USING utf8mb4),
                   (SELECT valor FROM parametros_servidor WHERE clave = 'LlaveEncripcion'))), '\n', '');
END $$

-- The text a05_encriptar made; '' for an empty text or one that was not encrypted with the key.
DROP FUNCTION IF EXISTS a05_desencriptar $$
CREATE FUNCTION a05_desencriptar(p_texto TEXT) RETURNS TEXT
    READS SQL DATA
BEGIN
    IF p_texto IS NULL OR p_texto = '' OR p_texto NOT REGEXP '^[A-Za-z0-9+/]+={0,2}$' OR CHAR_LENGTH(p_texto) % 4 <> 0 THEN
        RETURN '';
    END IF;
    RETURN IFNULL(CONVERT(AES_DECRYPT(FROM_BASE64(p_texto),
                  (SELECT valor FROM parametros_servidor WHERE clave = 'LlaveEncripcion')) USING utf8mb4), '');
END $$

-- The tax authority's identification type of a number by its length (9 physical person, 10
-- legal entity, 11-12 DIMEX).
DROP FUNCTION IF EXISTS a05_tipo_identificacion $$
CREATE FUNCTION a05_tipo_identificacion(p_identificacion VARCHAR(30)) RETURNS VARCHAR(2) DETERMINISTIC
BEGIN
    RETURN CASE LENGTH(IFNULL(p_identificacion, '')) WHEN 9 THEN '01' WHEN 10 THEN '02' WHEN 11 THEN '03' WHEN 12 THEN '03'
                ELSE '' END;
END $$

-- 1 when every address of a comma or semicolon separated list is well formed (and there is one).
DROP FUNCTION IF EXISTS a05_correos_validos $$
CREATE FUNCTION a05_correos_validos(p_lista VARCHAR(1000)) RETURNS TINYINT DETERMINISTIC
BEGIN
    DECLARE v_resto VARCHAR(1000) DEFAULT TRIM(REPLACE(IFNULL(p_lista, ''), ';', ','));
    DECLARE v_correo VARCHAR(300);
    DECLARE v_cuantos INT DEFAULT 0;
    WHILE v_resto <> '' DO
        SET v_correo = TRIM(SUBSTRING_INDEX(v_resto, ',', 1));
        SET v_resto = IF(LOCATE(',', v_resto) > 0, TRIM(SUBSTRING(v_resto, LOCATE(',', v_resto) + 1)), '');
        IF v_correo <> '' THEN
            IF v_correo NOT REGEXP '^[^@[:space:]]+@[^@[:space:]]+\\.[^@[:space:]]+$' THEN
                RETURN 0;
            END IF;
            SET v_cuantos = v_cuantos + 1;
        END IF;
    END WHILE;
    RETURN v_cuantos > 0;
END $$

-- One setting of a company (NULL when it has none).
DROP FUNCTION IF EXISTS a05_atributo $$
CREATE FUNCTION a05_atributo(p_id_cliente_ws INT, p_atributo VARCHAR(100)) RETURNS VARCHAR(1000)
    READS SQL DATA
BEGIN
    RETURN (SELECT valor FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws AND atributo = p_atributo);
END $$

-- ---------------------------------------------------------------------------------------------
-- The company's data and settings.
-- ---------------------------------------------------------------------------------------------

-- The company and its settings, one row per setting (atributo/valor; one row with NULL ones when
-- it has none), each row carrying the company's own data as the parameters screen and the sale
-- screens read it.
DROP PROCEDURE IF EXISTS ObtenerDatosEmpresa $$
CREATE PROCEDURE ObtenerDatosEmpresa(IN p_user_id VARCHAR(50))
BEGIN
    SELECT c.id_cliente_ws, c.nombre, c.identificacion, cf.atributo, cf.valor,
           c.identificacion AS identificacion_cliente,
           IFNULL(NULLIF(c.id_tipo_identificacion, ''), a05_tipo_identificacion(c.identificacion)) AS id_tipo_identificacion_cliente,
           c.nombre AS nombre_cliente,
           IFNULL(NULLIF(c.nombre_comercial, ''), IFNULL(NULLIF(a05_atributo(c.id_cliente_ws, 'NombreComercial'), ''), c.nombre))
               AS nombre_comercial_cliente,
           c.id_tipo_cliente, c.id_tipo_contribuyente AS id_tipo_contribuyente_cliente,
           c.logo AS image_logo_cliente, IFNULL(c.conf_tributaria, '') AS Conf_Tributaria, c.certificado_url,
           c.syncpoint_gs, c.password_gs, c.correo AS correo_cliente
      FROM clientes_ws c LEFT JOIN configuracion_cliente_ws cf ON cf.id_cliente_ws = c.id_cliente_ws
     WHERE c.id_cliente_ws = p_user_id
     ORDER BY cf.atributo;
END $$

-- Saves the company's identification, names, type of customer and taxpayer (and with it its
-- regime) and logo. TRUE when saved; FALSE for an unknown company, a missing identification, type
-- of identification or name, or no taxpayer type.
DROP PROCEDURE IF EXISTS ProcesoClientesWS $$
CREATE PROCEDURE ProcesoClientesWS(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(5),
    IN p_identificacion_cliente VARCHAR(30), IN p_nombre_cliente VARCHAR(300), IN p_nombre_comercial VARCHAR(300),
    IN p_id_tipo_cliente INT, IN p_id_tipo_contribuyente INT, IN p_ruta_logo VARCHAR(500), IN p_usuario VARCHAR(50),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws)
       OR TRIM(IFNULL(p_identificacion_cliente, '')) = '' OR TRIM(IFNULL(p_nombre_cliente, '')) = ''
       OR IFNULL(p_id_tipo_identificacion, '') IN ('', '0') OR IFNULL(p_id_tipo_contribuyente, 0) = 0 THEN
        SELECT FALSE AS resultado;
    ELSE
        UPDATE clientes_ws
           SET id_tipo_identificacion = p_id_tipo_identificacion,
               identificacion = TRIM(p_identificacion_cliente),
               nombre = TRIM(p_nombre_cliente),
               nombre_comercial = TRIM(IFNULL(NULLIF(TRIM(p_nombre_comercial), ''), p_nombre_cliente)),
               id_tipo_cliente = CAST(IFNULL(p_id_tipo_cliente, 0) AS CHAR),
               id_tipo_contribuyente = CAST(IFNULL(p_id_tipo_contribuyente, 0) AS CHAR),
               -- The regime the session takes at sign-in (UsuarioRegimen) follows the taxpayer type.
               regimen = CASE p_id_tipo_contribuyente WHEN 1 THEN 'Tradicional' WHEN 2 THEN 'SimplificadoConHacienda'
                                                      WHEN 3 THEN 'SimplificadoSinHacienda' ELSE regimen END,
               logo = IFNULL(p_ruta_logo, ''),
               usuario_modifica = IFNULL(p_usuario, ''), fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws;
        -- The issuer's commercial name as the documents read it (a07_cargar_emisor).
        INSERT INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor, usuario, fecha_modifica)
        VALUES (p_id_cliente_ws, 'NombreComercial', TRIM(IFNULL(NULLIF(TRIM(p_nombre_comercial), ''), p_nombre_cliente)),
                IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE valor = VALUES(valor), usuario = VALUES(usuario), fecha_modifica = NOW();
        SELECT TRUE AS resultado;
    END IF;
END $$

-- Saves settings of the company: pData is the {atributo: valor} object the program sends. The
-- settings the session reads at sign-in are kept on the account too (currency, prices without
-- tax, final price with discount, service tax, invoice legends, how exceeded connections are
-- listed). TRUE when saved; FALSE for an unknown company or data that is not such an object.
DROP PROCEDURE IF EXISTS GuardarDatosConfig $$
CREATE PROCEDURE GuardarDatosConfig(IN p_data LONGTEXT, IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_claves LONGTEXT;
    DECLARE v_i INT DEFAULT 0;
    DECLARE v_n INT;
    DECLARE v_atributo VARCHAR(100);
    DECLARE v_valor VARCHAR(1000);

    IF NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws)
       OR p_data IS NULL OR NOT JSON_VALID(p_data) OR JSON_TYPE(p_data) <> 'OBJECT' THEN
        SELECT FALSE AS resultado;
        LEAVE proc;
    END IF;

    SET v_claves = JSON_KEYS(p_data);
    SET v_n = JSON_LENGTH(v_claves);
    WHILE v_i < v_n DO
        SET v_atributo = JSON_VALUE(v_claves, CONCAT('$[', v_i, ']'));
        SET v_valor = IFNULL(JSON_VALUE(p_data, CONCAT('$."', REPLACE(v_atributo, '"', '\\"'), '"')), '');
        INSERT INTO configuracion_cliente_ws (id_cliente_ws, atributo, valor, usuario, fecha_modifica)
        VALUES (p_id_cliente_ws, v_atributo, v_valor, IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE valor = VALUES(valor), usuario = VALUES(usuario), fecha_modifica = NOW();
        CASE v_atributo
            WHEN 'MonedaGlobal' THEN
                UPDATE clientes_ws SET moneda_global = IF(v_valor = '', '-', v_valor) WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'CambioPrecioSinImpuesto' THEN
                UPDATE clientes_ws SET cambio_precio_sin_impuesto = v_valor WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'PrecioFinalDescuentoIncluido' THEN
                UPDATE clientes_ws SET precio_final_descuento_incluido = v_valor WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'ISW' THEN
                UPDATE clientes_ws SET isw = v_valor WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'LeyendaFacturaResolucionConexionLenta' THEN
                UPDATE clientes_ws SET leyenda_conexion_lenta = v_valor WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'LeyendaFacturaResolucionSinConexion' THEN
                UPDATE clientes_ws SET leyenda_sin_conexion = v_valor WHERE id_cliente_ws = p_id_cliente_ws;
            WHEN 'ConexionesExcedidasModoListarConexiones' THEN
                UPDATE clientes_ws SET modo_listar_conexiones = v_valor WHERE id_cliente_ws = p_id_cliente_ws
                   AND v_valor IN ('POREMPRESA', 'PORLOCALIZACION', 'NOMOSTRAR');
            ELSE BEGIN END;
        END CASE;
        SET v_i = v_i + 1;
    END WHILE;
    SELECT TRUE AS resultado;
END $$

-- The server's encryption of a text (base64), and back.
DROP PROCEDURE IF EXISTS EncriptarData $$
CREATE PROCEDURE EncriptarData(IN p_data TEXT)
BEGIN
    SELECT a05_encriptar(p_data) AS data;
END $$

DROP PROCEDURE IF EXISTS DesEncriptarData $$
CREATE PROCEDURE DesEncriptarData(IN p_data TEXT)
BEGIN
    SELECT a05_desencriptar(p_data) AS data;
END $$

-- Saves the tax-authority credentials (pData: the encrypted JSON with Usuario, Contrasenia, pin
-- and certificado_url), the certificate's location and the GS sync point. FALSE for an unknown
-- company or credentials that were not encrypted by this server (or hold no JSON object).
DROP PROCEDURE IF EXISTS GuardarDatosHacienda $$
CREATE PROCEDURE GuardarDatosHacienda(IN p_id_cliente_ws INT, IN p_data TEXT, IN p_ruta_certificado VARCHAR(500),
    IN p_usuario VARCHAR(50), IN p_fecha VARCHAR(100), IN p_syncpoint_gs VARCHAR(300), IN p_password_gs VARCHAR(300))
BEGIN
    DECLARE v_json TEXT DEFAULT a05_desencriptar(p_data);
    IF NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws)
       OR NOT JSON_VALID(v_json) OR JSON_TYPE(v_json) <> 'OBJECT' THEN
        SELECT FALSE AS resultado;
    ELSE
        UPDATE clientes_ws
           SET conf_tributaria = p_data,
               certificado_url = IFNULL(NULLIF(p_ruta_certificado, ''), IFNULL(JSON_VALUE(v_json, '$.certificado_url'), '')),
               syncpoint_gs = IFNULL(p_syncpoint_gs, ''), password_gs = IFNULL(p_password_gs, ''),
               usuario_modifica = IFNULL(p_usuario, ''), fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws;
        SELECT TRUE AS resultado;
    END IF;
END $$

-- The company uploaded a new certificate (.p12): the server takes it up again from its location
-- when it next signs a document. The state sent ('0' = to be taken up) is kept with its date.
DROP PROCEDURE IF EXISTS ActualizarCertficiP12 $$
CREATE PROCEDURE ActualizarCertficiP12(IN p_id_cliente_ws INT, IN p_certifi_p12 VARCHAR(5))
BEGIN
    UPDATE clientes_ws SET certificado_estado = IFNULL(p_certifi_p12, ''), fecha_certificado = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws;
    SELECT IF(ROW_COUNT() > 0, 'EXITO', 'La empresa no existe.') AS msg;
END $$

-- ---------------------------------------------------------------------------------------------
-- Consecutive numbers (01 invoice, 02 debit note, 03 credit note, 04 ticket, 05 reception).
-- ---------------------------------------------------------------------------------------------

-- Sets the last consecutive number used of a document type at a branch and terminal (the next
-- document takes the one after it). pData: "01" branch, "02" terminal, "03" document type, "04"
-- the number. FALSE when one of them is missing or not a number, or the type is unknown.
DROP PROCEDURE IF EXISTS GuardarConsecutivos $$
CREATE PROCEDURE GuardarConsecutivos(IN p_id_cliente_ws INT, IN p_data LONGTEXT, IN p_usuario VARCHAR(50), IN p_fecha VARCHAR(100))
proc: BEGIN
    DECLARE v_sucursal VARCHAR(20);
    DECLARE v_terminal VARCHAR(20);
    DECLARE v_tipo VARCHAR(5);
    DECLARE v_numero VARCHAR(30);

    IF p_data IS NULL OR NOT JSON_VALID(p_data) THEN
        SELECT FALSE AS resultado; LEAVE proc;
    END IF;
    SET v_sucursal = TRIM(IFNULL(JSON_VALUE(p_data, '$."01"'), ''));
    SET v_terminal = TRIM(IFNULL(JSON_VALUE(p_data, '$."02"'), ''));
    SET v_tipo = TRIM(IFNULL(JSON_VALUE(p_data, '$."03"'), ''));
    SET v_numero = TRIM(IFNULL(JSON_VALUE(p_data, '$."04"'), ''));
    IF NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws)
       OR v_tipo NOT IN ('01', '02', '03', '04', '05')
       OR v_sucursal NOT REGEXP '^[0-9]{1,3}$' OR v_terminal NOT REGEXP '^[0-9]{1,5}$' OR v_numero NOT REGEXP '^[0-9]{1,10}$' THEN
        SELECT FALSE AS resultado; LEAVE proc;
    END IF;
    INSERT INTO consecutivos_hacienda (id_cliente_ws, tipo_documento, sucursal, nro_terminal, ultimo, usuario, fecha_modifica)
    VALUES (p_id_cliente_ws, v_tipo, LPAD(v_sucursal, 3, '0'), LPAD(v_terminal, 5, '0'), CAST(v_numero AS UNSIGNED),
            IFNULL(p_usuario, ''), NOW())
    ON DUPLICATE KEY UPDATE ultimo = VALUES(ultimo), usuario = VALUES(usuario), fecha_modifica = NOW();
    SELECT TRUE AS resultado;
END $$

-- The consecutive numbers of every document type at each branch and terminal of the company's
-- locations (and any other the documents used): 0 who changed it, 1 branch, 2 terminal, 3 type,
-- 4 last number, by position.
DROP PROCEDURE IF EXISTS Selectconsecutivosempresatodos $$
CREATE PROCEDURE Selectconsecutivosempresatodos(IN p_id_cliente_ws INT)
BEGIN
    SELECT IFNULL(NULLIF(ch.usuario, ''), '-') AS `Usuario`, k.sucursal AS `Sucursal`, k.nro_terminal AS `Terminal`,
           k.tipo_documento AS `Tipo Documento`, IFNULL(ch.ultimo, 0) AS `Consecutivo`,
           CASE k.tipo_documento WHEN '01' THEN 'FACTURA' WHEN '02' THEN 'NOTA DEBITO' WHEN '03' THEN 'NOTA CREDITO'
                                 WHEN '04' THEN 'TICKETS' ELSE 'RECEPCION' END AS `Documento`,
           ch.fecha_modifica AS `Fecha Modificación`
      FROM (SELECT DISTINCT LPAD(l.sucursal, 3, '0') AS sucursal, LPAD(l.nro_terminal, 5, '0') AS nro_terminal, t.tipo_documento
              FROM localizaciones l
             CROSS JOIN (SELECT '01' AS tipo_documento UNION ALL SELECT '02' UNION ALL SELECT '03' UNION ALL SELECT '04'
                         UNION ALL SELECT '05') t
             WHERE l.id_cliente_ws = p_id_cliente_ws AND l.activo = 1
            UNION
            SELECT sucursal, nro_terminal, tipo_documento FROM consecutivos_hacienda WHERE id_cliente_ws = p_id_cliente_ws) k
      LEFT JOIN consecutivos_hacienda ch ON ch.id_cliente_ws = p_id_cliente_ws AND ch.sucursal = k.sucursal
                                        AND ch.nro_terminal = k.nro_terminal AND ch.tipo_documento = k.tipo_documento
     ORDER BY k.sucursal, k.nro_terminal, k.tipo_documento;
END $$

-- ---------------------------------------------------------------------------------------------
-- Exchange rates of the company.
-- ---------------------------------------------------------------------------------------------

-- The rate of a currency from a day (yyyy-MM-dd) on: what the sale screens take for it from that
-- day. FALSE for an unknown company or currency, a rate that is not positive or a bad date.
DROP PROCEDURE IF EXISTS GuardarTipoCambio $$
CREATE PROCEDURE GuardarTipoCambio(IN p_id_cliente_ws INT, IN p_moneda VARCHAR(5), IN p_tipo_cambio DOUBLE,
    IN p_fecha_desde VARCHAR(20), IN p_usuario VARCHAR(50), IN p_fecha VARCHAR(100))
BEGIN
    DECLARE v_desde DATE DEFAULT STR_TO_DATE(p_fecha_desde, '%Y-%m-%d');
    IF NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws)
       OR NOT EXISTS (SELECT 1 FROM monedas WHERE id_moneda = p_moneda)
       OR IFNULL(p_tipo_cambio, 0) <= 0 OR v_desde IS NULL THEN
        SELECT FALSE AS resultado;
    ELSE
        INSERT INTO tipos_cambio (id_cliente_ws, codigo, fecha, compra, venta)
        VALUES (p_id_cliente_ws, p_moneda, v_desde, ROUND(p_tipo_cambio, 5), ROUND(p_tipo_cambio, 5))
        ON DUPLICATE KEY UPDATE compra = VALUES(compra), venta = VALUES(venta);
        SELECT TRUE AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectTiposCambioClienteWS $$
CREATE PROCEDURE SelectTiposCambioClienteWS(IN p_id_cliente_ws INT)
BEGIN
    SELECT t.codigo AS `Moneda`, IFNULL(m.nombre_moneda, t.codigo) AS `Nombre Moneda`, t.fecha AS `Fecha Desde`,
           ROUND(t.compra, 2) AS `Compra`, ROUND(t.venta, 2) AS `Venta`,
           IF(t.fecha = (SELECT MAX(x.fecha) FROM tipos_cambio x WHERE x.id_cliente_ws = t.id_cliente_ws AND x.codigo = t.codigo
                          AND x.fecha <= CURDATE()), 'Vigente', IF(t.fecha > CURDATE(), 'Programado', '')) AS `Estado`
      FROM tipos_cambio t LEFT JOIN monedas m ON m.id_moneda = t.codigo
     WHERE t.id_cliente_ws = p_id_cliente_ws
     ORDER BY t.fecha DESC, t.codigo;
END $$

-- ---------------------------------------------------------------------------------------------
-- Mail.
-- ---------------------------------------------------------------------------------------------

-- Copies of the register closing to send for a location (active '1' or '0').
DROP PROCEDURE IF EXISTS ProcesoCorreosCopiaCierreCaja $$
CREATE PROCEDURE ProcesoCorreosCopiaCierreCaja(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_correos VARCHAR(1000),
    IN p_activo VARCHAR(5), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion)
       OR NOT a05_correos_validos(p_correos) THEN
        SELECT FALSE AS resultado;
    ELSE
        INSERT INTO correos_copia_cierre_caja (id_cliente_ws, nom_localizacion, correos, activo, usuario, fecha_modifica)
        VALUES (p_id_cliente_ws, p_nom_localizacion, REPLACE(REPLACE(p_correos, ' ', ''), ';', ','), IF(p_activo = '1', '1', '0'),
                IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE correos = VALUES(correos), activo = VALUES(activo), usuario = VALUES(usuario), fecha_modifica = NOW();
        SELECT TRUE AS resultado;
    END IF;
END $$

-- The copies of the register closing (of one location, or all with '').
DROP PROCEDURE IF EXISTS SelectCorreosCopiaCierreCaja $$
CREATE PROCEDURE SelectCorreosCopiaCierreCaja(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT nom_localizacion AS `Localización`, correos AS `Correos`, activo AS `Activo`, usuario AS `Usuario`,
           fecha_modifica AS `Fecha Modificación`
      FROM correos_copia_cierre_caja
     WHERE id_cliente_ws = p_id_cliente_ws AND (IFNULL(p_nom_localizacion, '') = '' OR nom_localizacion = p_nom_localizacion)
     ORDER BY nom_localizacion;
END $$

-- Sends a notice by mail (recorded in correos_enviados). With the company's own account active
-- (EnvioCorreoCuentaExterna) it goes out from that account, which must be complete. FALSE when an
-- address is not valid or the own account lacks its server, port, address or password.
DROP PROCEDURE IF EXISTS EnviarMailNotificacion $$
CREATE PROCEDURE EnviarMailNotificacion(IN p_correos VARCHAR(1000), IN p_id_cliente_ws INT, IN p_fecha VARCHAR(50),
    IN p_nombre_receptor VARCHAR(300), IN p_subject VARCHAR(500), IN p_mensaje TEXT, IN p_copia_correo VARCHAR(1000))
BEGIN
    DECLARE v_externa VARCHAR(10) DEFAULT IFNULL(a05_atributo(p_id_cliente_ws, 'EnvioCorreoCuentaExterna'), 'False');
    DECLARE v_remitente VARCHAR(300);
    IF NOT a05_correos_validos(p_correos)
       OR (IFNULL(p_copia_correo, '') <> '' AND NOT a05_correos_validos(p_copia_correo))
       OR NOT EXISTS (SELECT 1 FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws) THEN
        SELECT FALSE AS enviado;
    ELSEIF v_externa = 'True' AND (IFNULL(a05_atributo(p_id_cliente_ws, 'ServidorCuentaExterna'), '') = ''
           OR IFNULL(a05_atributo(p_id_cliente_ws, 'PuertoCuentaExterna'), '') NOT REGEXP '^[0-9]+$'
           OR NOT a05_correos_validos(a05_atributo(p_id_cliente_ws, 'CorreoCuentaExterna'))
           OR IFNULL(a05_atributo(p_id_cliente_ws, 'PasswordCuentaExterna'), '') = '') THEN
        SELECT FALSE AS enviado;
    ELSE
        SET v_remitente = IF(v_externa = 'True',
                             CONCAT(a05_atributo(p_id_cliente_ws, 'CorreoCuentaExterna'), ' (', a05_atributo(p_id_cliente_ws, 'ServidorCuentaExterna'),
                                    ':', a05_atributo(p_id_cliente_ws, 'PuertoCuentaExterna'), ')'),
                             'notificaciones@fentabex.example');
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, copia, asunto, nombre_receptor, cuerpo, fecha, remitente)
        VALUES (p_id_cliente_ws, 'NOTIFICACION', REPLACE(p_correos, ' ', ''), IFNULL(p_copia_correo, ''), IFNULL(p_subject, ''),
                IFNULL(p_nombre_receptor, ''), CONCAT(IFNULL(p_mensaje, ''), '\nFecha: ', IFNULL(p_fecha, '')), NOW(), v_remitente);
        SELECT TRUE AS enviado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Restaurant: kitchen printers, touch-screen buttons and tables.
-- ---------------------------------------------------------------------------------------------

-- Adds (id 0) or edits a kitchen printer of a location. FALSE for an unknown location, a missing
-- name or type, or a printer id of another company.
DROP PROCEDURE IF EXISTS ProcesoImpresoraCliente $$
CREATE PROCEDURE ProcesoImpresoraCliente(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_impresora INT,
    IN p_nombre VARCHAR(200), IN p_tamano_papel VARCHAR(10), IN p_cortar_papel INT, IN p_tipo VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_nombre, '')) = '' OR IFNULL(p_tipo, '') NOT IN ('DOBLE-FUNCION', 'IMPRESORA1', 'IMPRESORA2')
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SELECT FALSE AS resultado;
    ELSEIF IFNULL(p_id_impresora, 0) = 0 THEN
        INSERT INTO impresoras_cliente (id_cliente_ws, nom_localizacion, nombre, tamano_papel, cortar_papel, tipo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_nom_localizacion, TRIM(p_nombre), IFNULL(NULLIF(p_tamano_papel, ''), '80mm'),
                IF(IFNULL(p_cortar_papel, 0) = 1, 1, 0), p_tipo, IFNULL(p_usuario, ''), NOW());
        SELECT TRUE AS resultado;
    ELSE
        UPDATE impresoras_cliente
           SET nombre = TRIM(p_nombre), tamano_papel = IFNULL(NULLIF(p_tamano_papel, ''), tamano_papel),
               cortar_papel = IF(IFNULL(p_cortar_papel, 0) = 1, 1, 0), tipo = p_tipo,
               usuario = IFNULL(p_usuario, ''), fecha_modificacion = NOW()
         WHERE id_impresora = p_id_impresora AND id_cliente_ws = p_id_cliente_ws;
        SELECT ROW_COUNT() > 0 OR EXISTS (SELECT 1 FROM impresoras_cliente WHERE id_impresora = p_id_impresora
                                          AND id_cliente_ws = p_id_cliente_ws) AS resultado;
    END IF;
END $$

-- The kitchen printers: 0 id, 1 name, 2 location, 3 paper, 4 cut (1/0), 5 type, by position.
DROP PROCEDURE IF EXISTS SelectImpresorasCliente $$
CREATE PROCEDURE SelectImpresorasCliente(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT id_impresora AS `Id`, nombre AS `Impresora`, nom_localizacion AS `Localización`, tamano_papel AS `Papel`,
           cortar_papel AS `Cortar Papel`, tipo AS `Tipo`
      FROM impresoras_cliente
     WHERE id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_nom_localizacion, '') = '' OR nom_localizacion = p_nom_localizacion)
       AND (IFNULL(p_busqueda, '') = '' OR nombre LIKE CONCAT('%', p_busqueda, '%') OR tipo LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY nom_localizacion, tipo, id_impresora;
END $$

-- Adds or edits a table of a location (the id is the table's number there). FALSE for an unknown
-- location or a missing name or number.
DROP PROCEDURE IF EXISTS ProcesoMesaPV $$
CREATE PROCEDURE ProcesoMesaPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_mesa INT, IN p_nom_mesa VARCHAR(100),
    IN p_observaciones VARCHAR(500), IN p_activo VARCHAR(5), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_nom_mesa, '')) = '' OR IFNULL(p_id_mesa, 0) <= 0
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SELECT FALSE AS resultado;
    ELSE
        INSERT INTO mesas_pv (id_cliente_ws, nom_localizacion, id_mesa, nom_mesa, observaciones, activo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_nom_localizacion, p_id_mesa, TRIM(p_nom_mesa), IFNULL(p_observaciones, ''),
                IF(p_activo = '1', 1, 0), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nom_mesa = VALUES(nom_mesa), observaciones = VALUES(observaciones), activo = VALUES(activo),
                                usuario = VALUES(usuario), fecha_modificacion = NOW();
        SELECT TRUE AS resultado;
    END IF;
END $$

-- A touch-screen button of a location: a product ('1') or a category ('0') with its text, colour
-- and the kitchen printer its orders go to. A product or category already on a button of the
-- location changes that button. Answers EXITO or why not.
DROP PROCEDURE IF EXISTS ProcesoProductosConfiPantaTactil $$
CREATE PROCEDURE ProcesoProductosConfiPantaTactil(IN p_id_cliente_ws INT, IN p_id_linea INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_descripcion_producto VARCHAR(100), IN p_color VARCHAR(20), IN p_valor VARCHAR(5),
    IN p_nombre_tipo VARCHAR(20), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_id INT;
    IF TRIM(IFNULL(p_descripcion_producto, '')) = '' THEN
        SELECT 'Debe indicar el texto del botón.' AS msg; LEAVE proc;
    END IF;
    IF IFNULL(p_valor, '1') = '0' THEN
        IF NOT EXISTS (SELECT 1 FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND codigo = p_codigo_producto) THEN
            SELECT CONCAT('La categoría ', IFNULL(p_codigo_producto, ''), ' no existe.') AS msg; LEAVE proc;
        END IF;
    ELSEIF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto
                        AND nom_localizacion = p_nom_localizacion) THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no existe en la localización ', IFNULL(p_nom_localizacion, ''), '.') AS msg;
        LEAVE proc;
    END IF;

    SELECT id_linea INTO v_id FROM productos_config_tactil
     WHERE id_cliente_ws = p_id_cliente_ws
       AND ((IFNULL(p_id_linea, 0) > 0 AND id_linea = p_id_linea)
            OR (IFNULL(p_id_linea, 0) = 0 AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion
                AND valor = IF(IFNULL(p_valor, '1') = '0', '0', '1')))
     LIMIT 1;
    IF v_id IS NULL THEN
        INSERT INTO productos_config_tactil (id_cliente_ws, codigo_producto, nom_localizacion, descripcion_producto, color, valor,
                                             nombre_tipo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_codigo_producto, p_nom_localizacion, TRIM(p_descripcion_producto),
                IFNULL(NULLIF(p_color, ''), '#FFFFFF'), IF(IFNULL(p_valor, '1') = '0', '0', '1'),
                IFNULL(NULLIF(p_nombre_tipo, ''), 'DOBLE-FUNCION'), IFNULL(p_usuario, ''), NOW());
    ELSE
        UPDATE productos_config_tactil
           SET codigo_producto = p_codigo_producto, nom_localizacion = p_nom_localizacion,
               descripcion_producto = TRIM(p_descripcion_producto), color = IFNULL(NULLIF(p_color, ''), color),
               valor = IF(IFNULL(p_valor, '1') = '0', '0', '1'), nombre_tipo = IFNULL(NULLIF(p_nombre_tipo, ''), nombre_tipo),
               usuario = IFNULL(p_usuario, ''), fecha_modificacion = NOW()
         WHERE id_linea = v_id;
    END IF;
    SELECT 'EXITO' AS msg;
END $$

-- The touch-screen buttons: 0 id, 1 code, 2 location, 3 text, 4 colour, 5 product '1'/category
-- '0', 6 printer type, by position.
DROP PROCEDURE IF EXISTS Selectproductosconfigurados $$
CREATE PROCEDURE Selectproductosconfigurados(IN p_id_cliente_ws INT)
BEGIN
    SELECT id_linea AS `Id`, codigo_producto AS `Código`, nom_localizacion AS `Localización`, descripcion_producto AS `Texto Botón`,
           color AS `Color`, valor AS `Producto`, nombre_tipo AS `Tipo Impresión`
      FROM productos_config_tactil
     WHERE id_cliente_ws = p_id_cliente_ws
     ORDER BY nom_localizacion, id_linea;
END $$

-- Takes the button of a product or category off the touch screen of a location.
DROP PROCEDURE IF EXISTS EliminarLineaConfiProd $$
CREATE PROCEDURE EliminarLineaConfiProd(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DELETE FROM productos_config_tactil
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
    SELECT IF(ROW_COUNT() > 0, 'EXITO', CONCAT('El código ', IFNULL(p_codigo_producto, ''), ' no tiene botón en la localización ',
              IFNULL(p_nom_localizacion, ''), '.')) AS msg;
END $$

-- The service-tax product (code typed in the screen) at each location.
DROP PROCEDURE IF EXISTS SelectProduServicioImp $$
CREATE PROCEDURE SelectProduServicioImp(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50))
BEGIN
    SELECT p.codigo_producto AS `Código`, p.nom_producto AS `Producto`, p.nom_localizacion AS `Localización`,
           p.cod_tipo_producto AS `Tipo`, p.precio_venta AS `Precio Venta`, p.observaciones AS `Observaciones`, p.activo AS `Activo`
      FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = IFNULL(p_codigo, '')
     ORDER BY p.nom_localizacion;
END $$

-- ---------------------------------------------------------------------------------------------
-- CABYS codes of the products.
-- ---------------------------------------------------------------------------------------------

-- The products without a CABYS code (or, filtrarConCabys, those with one) of a category ('' all),
-- with the columns of the inventory list (read by position 1-16 and by name).
DROP PROCEDURE IF EXISTS SelectProductosPVSinCabys $$
CREATE PROCEDURE SelectProductosPVSinCabys(IN p_id_cliente_ws INT, IN p_categoria VARCHAR(200), IN p_filtrar_con_cabys TINYINT)
BEGIN
    SELECT p.codigo_cabys AS `Código Cabys`, p.codigo_producto AS `Código Producto`,
           IFNULL(cp.descripcion_tipo_codigo, p.id_tipo_producto) AS `Tipo Código`,
           IF(a03_tipo_producto(p.cod_tipo_producto) = 'Mercancia', 'Mercancía', a03_tipo_producto(p.cod_tipo_producto)) AS `Tipo Producto`,
           p.nom_producto AS `Nombre Producto`, p.cod_proveedor AS `Códigp Proveedor`,
           IFNULL(c.categoria, p.codigo_categoria) AS `Categoría`, p.nom_localizacion AS `Localización`,
           IFNULL(CONCAT(u.simbolo, ' - ', u.descripcion), '') AS `Unidad Medida`, p.id_unidadmedidapv AS `Unidad Medida Interna`,
           p.tamano AS `Tamaño`,
           a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual) AS `Existencia`,
           p.existencia_min AS `Existencia Minima`, p.unidades_reponer AS `Unidades a Reponer`,
           p.precio_compra AS `Precio Compra`, p.utilidad_porcentual AS `Utilidad %`, p.precio_venta AS `Precio Venta`,
           p.precio_venta2 AS `Precio Venta 2`, p.precio_venta3 AS `Precio Venta 3`,
           a03_si(p.actualizar_precioconcompra) AS `Precio por Última compra`, p.observaciones AS `Observaciones`,
           CAST(a03_si(p.activo) AS SIGNED) AS `Activo`, a03_si(p.compuesto) AS `Producto Compuesto`,
           a03_porcentaje_iva(p.id_cliente_ws, p.codigo_producto) AS `% IVA`
      FROM productos_pv p
      LEFT JOIN codigos_productos_servicios cp ON cp.id_tipo_codigo = p.id_tipo_producto
      LEFT JOIN categorias c ON c.id_cliente_ws = p.id_cliente_ws AND c.codigo = p.codigo_categoria
      LEFT JOIN unidades_medida_hacienda u ON u.id_unidad_medida = p.id_unidadmedida
     WHERE p.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_categoria, '') = '' OR c.categoria = p_categoria OR p.codigo_categoria = p_categoria)
       AND (IF(IFNULL(p_filtrar_con_cabys, 0) <> 0, p.codigo_cabys <> '', p.codigo_cabys = ''))
     ORDER BY p.nom_producto, p.nom_localizacion;
END $$

-- Finds the CABYS code for a product from the words searched (its description when the screen has
-- none): the catalogue entry whose description holds most of the words (of 3 letters or more),
-- preferring one whose tax is the product's VAT. Sets it on the product at every location. FALSE
-- when no entry holds any of the words or the product does not exist.
DROP PROCEDURE IF EXISTS AsignacionAutomaticaCabys $$
CREATE PROCEDURE AsignacionAutomaticaCabys(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_busqueda VARCHAR(500),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_resto VARCHAR(500) DEFAULT TRIM(REGEXP_REPLACE(IFNULL(p_busqueda, ''), '[[:space:],.;:/()-]+', ' '));
    DECLARE v_palabra VARCHAR(100);
    DECLARE v_iva DECIMAL(9,3);
    DECLARE v_codigo VARCHAR(13);

    IF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto) THEN
        SELECT FALSE AS resultado; LEAVE proc;
    END IF;
    SET v_iva = a03_porcentaje_iva(p_id_cliente_ws, p_codigo_producto);

    DROP TEMPORARY TABLE IF EXISTS a05_palabras;
    CREATE TEMPORARY TABLE a05_palabras (palabra VARCHAR(100) PRIMARY KEY);
    WHILE v_resto <> '' DO
        SET v_palabra = SUBSTRING_INDEX(v_resto, ' ', 1);
        SET v_resto = IF(LOCATE(' ', v_resto) > 0, TRIM(SUBSTRING(v_resto, LOCATE(' ', v_resto) + 1)), '');
        IF CHAR_LENGTH(v_palabra) >= 3 THEN
            INSERT IGNORE INTO a05_palabras VALUES (LOWER(v_palabra));
        END IF;
    END WHILE;

    SELECT c.codigo_cabys INTO v_codigo
      FROM cabys c JOIN a05_palabras w ON LOWER(c.descripcion) LIKE CONCAT('%', w.palabra, '%')
     GROUP BY c.codigo_cabys, c.impuesto
     ORDER BY COUNT(*) DESC, (c.impuesto = v_iva) DESC, c.codigo_cabys
     LIMIT 1;
    DROP TEMPORARY TABLE IF EXISTS a05_palabras;

    IF v_codigo IS NULL THEN
        SELECT FALSE AS resultado;
    ELSE
        UPDATE productos_pv SET codigo_cabys = v_codigo, usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto;
        SELECT TRUE AS resultado;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- A store's social-network catalogue.
-- ---------------------------------------------------------------------------------------------

-- AGREGAR publishes the active products of the store's location (localizacion) in the catalogue
-- with the store's prices and a link to each product; ELIMINAR takes the catalogue's products off.
-- The store keeps the catalogue's credentials. Answers 'Transacción Exitosa DB' or why not.
DROP PROCEDURE IF EXISTS SincronizarPrductosTiendasEnRedes $$
CREATE PROCEDURE SincronizarPrductosTiendasEnRedes(IN p_id_cliente_ws VARCHAR(20), IN p_localizacion_virtual VARCHAR(100),
    IN p_catalogo_id VARCHAR(200), IN p_token VARCHAR(1000), IN p_identificador_app VARCHAR(200), IN p_clave_secreta VARCHAR(300),
    IN p_fecha_vence VARCHAR(50), IN p_accion VARCHAR(20), IN p_url_tienda VARCHAR(1000), IN p_localizacion VARCHAR(100),
    IN p_moneda_tienda VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_id INT DEFAULT CAST(p_id_cliente_ws AS SIGNED);
    DECLARE v_moneda VARCHAR(5);
    DECLARE v_con_impuestos VARCHAR(5);
    DECLARE v_tasa DECIMAL(18,5) DEFAULT 1;

    IF TRIM(IFNULL(p_catalogo_id, '')) = '' OR TRIM(IFNULL(p_token, '')) = '' THEN
        SELECT 'Debe indicar el catálogo y el token de acceso.' AS msg; LEAVE proc;
    END IF;
    SELECT id_moneda, is_precio_final_con_impuestos INTO v_moneda, v_con_impuestos FROM tiendas_virtuales
     WHERE id_cliente_ws = v_id AND nom_localizacion_virtual = p_localizacion_virtual;
    IF v_moneda IS NULL THEN
        SELECT CONCAT('La tienda ', IFNULL(p_localizacion_virtual, ''), ' no está configurada.') AS msg; LEAVE proc;
    END IF;

    UPDATE tiendas_virtuales
       SET id_catalogo = IF(p_accion = 'ELIMINAR', '', p_catalogo_id), token_acceso = IF(p_accion = 'ELIMINAR', '', p_token),
           id_app = IF(p_accion = 'ELIMINAR', '', IFNULL(p_identificador_app, '')),
           id_secret_app = IF(p_accion = 'ELIMINAR', '', IFNULL(p_clave_secreta, '')),
           fechavence = IF(p_accion = 'ELIMINAR', '', IFNULL(p_fecha_vence, '')),
           usuario = IFNULL(p_usuario, ''), fecha_modificacion = NOW()
     WHERE id_cliente_ws = v_id AND nom_localizacion_virtual = p_localizacion_virtual;

    IF p_accion = 'ELIMINAR' THEN
        DELETE FROM catalogo_redes_productos
         WHERE id_cliente_ws = v_id AND nom_localizacion_virtual = p_localizacion_virtual AND id_catalogo = p_catalogo_id;
        SELECT 'Transacción Exitosa DB' AS msg; LEAVE proc;
    END IF;
    IF p_accion <> 'AGREGAR' THEN
        SELECT CONCAT('Acción desconocida: ', IFNULL(p_accion, '')) AS msg; LEAVE proc;
    END IF;
    IF NOT EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = v_id AND nom_localizacion = p_localizacion AND activo IN ('1', 'S')) THEN
        SELECT CONCAT('La localización ', IFNULL(p_localizacion, ''), ' no tiene productos activos.') AS msg; LEAVE proc;
    END IF;

    -- Local prices converted to the store's currency with the company's rate of it.
    IF v_moneda <> 'CRC' THEN
        SELECT venta INTO v_tasa FROM tipos_cambio WHERE id_cliente_ws = v_id AND codigo = v_moneda AND fecha <= CURDATE()
         ORDER BY fecha DESC LIMIT 1;
    END IF;
    REPLACE INTO catalogo_redes_productos (id_cliente_ws, nom_localizacion_virtual, id_catalogo, codigo_producto, nom_localizacion,
                                          nombre, precio, moneda, disponibilidad, url, usuario, fecha)
    SELECT v_id, p_localizacion_virtual, p_catalogo_id, p.codigo_producto, p.nom_localizacion, p.nom_producto,
           ROUND(p.precio_venta * IF(v_con_impuestos = '1', 1 + a03_porcentaje_iva(v_id, p.codigo_producto) / 100, 1)
                 / IF(IFNULL(v_tasa, 0) > 0, v_tasa, 1), 2),
           v_moneda, IF(a03_existencia(v_id, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual) > 0,
                        'in stock', 'out of stock'),
           CONCAT(IFNULL(p_url_tienda, ''), '/', p.codigo_producto), IFNULL(p_usuario, ''), NOW()
      FROM productos_pv p
     WHERE p.id_cliente_ws = v_id AND p.nom_localizacion = p_localizacion AND p.activo IN ('1', 'S');
    SELECT 'Transacción Exitosa DB' AS msg;
END $$

DELIMITER ;
