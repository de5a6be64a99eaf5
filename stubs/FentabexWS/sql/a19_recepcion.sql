-- Stand-in for the remote service FentabexToolsService, area A19 (received documents). A company
-- confirms to the tax authority the electronic documents its suppliers send it (accepted,
-- partially accepted, rejected: the "mensaje receptor"), and receives them by e-mail: the real
-- server reads the company's IMAP mailboxes, registers every document it finds as a temporary
-- document (with its supplier and products), and the user converts it into a purchase invoice or a
-- supplier credit/debit note. Here the mail server is the stand-in's own: a mailbox holds the
-- e-mails kept in A02's correos_enviados addressed to it (with the XML files in A18's
-- correos_adjuntos), and the accounts it knows are in correo_cuentas. The tax authority is A18's
-- (hacienda_recibir / hacienda_consultar). It reaches no outside host.
-- Loaded by FentabexWS at start after a18_hacienda.sql; idempotent.
USE fentabexws;

-- Confirmations of suppliers' documents (one reception message each). tipo_mensaje: 1 aceptado,
-- 2 aceptado parcialmente, 3 rechazado. estado_hacienda: P (sent, no verdict yet), A, R.
CREATE TABLE IF NOT EXISTS recepcion_documentos (
    id_recepcion INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    clave VARCHAR(50) NOT NULL,
    tipo_documento VARCHAR(2) NOT NULL,
    tipo_mensaje VARCHAR(1) NOT NULL,
    detalle_mensaje VARCHAR(300) NOT NULL DEFAULT '',
    tipo_identificacion_emisor VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_emisor VARCHAR(20) NOT NULL DEFAULT '',
    nombre_emisor VARCHAR(300) NOT NULL DEFAULT '',
    monto_impuesto DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_comprobante DECIMAL(18,5) NOT NULL DEFAULT 0,
    fecha_documento VARCHAR(40) NOT NULL DEFAULT '',
    fecha_confirmacion VARCHAR(40) NOT NULL DEFAULT '',
    codigo_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    total_mercancias_gravadas DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_serv_gravados DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_serv_exentos DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_mercancias_exentas DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_gravado DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_exento DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_descuentos DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_venta_neta DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_serv_exonerados DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_mercancias_exoneradas DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_exonerado DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_otros_cargos DECIMAL(18,5) NOT NULL DEFAULT 0,
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    es_gasto TINYINT(1) NOT NULL DEFAULT 0,
    condicion_impuesto VARCHAR(2) NOT NULL DEFAULT '',
    porcentaje_acreditacion DECIMAL(9,2) NOT NULL DEFAULT 0,
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    terminal VARCHAR(10) NOT NULL DEFAULT '',
    consecutivo_receptor VARCHAR(20) NOT NULL,
    comprobante_xml MEDIUMTEXT NOT NULL,
    estado_hacienda VARCHAR(1) NOT NULL DEFAULT 'P',
    detalle_hacienda VARCHAR(1000) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_registro DATETIME NOT NULL,
    KEY ix_recepcion_documentos_clave (id_cliente_ws, clave)
);

-- Documents received (by e-mail or loaded as a file) waiting to become a purchase invoice
-- (01 factura, 04 tiquete) or a supplier credit (03) / debit (02) note. estado: P pending, S
-- converted into the internal document id_documento_interno.
CREATE TABLE IF NOT EXISTS recepcion_temp_documentos (
    id_documento INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    tipo_documento VARCHAR(2) NOT NULL,
    clave VARCHAR(50) NOT NULL,
    num_consecutivo VARCHAR(20) NOT NULL DEFAULT '',
    nom_localizacion VARCHAR(100) NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_proveedor VARCHAR(20) NOT NULL DEFAULT '',
    nombre_proveedor VARCHAR(300) NOT NULL DEFAULT '',
    correo_proveedor VARCHAR(200) NOT NULL DEFAULT '',
    id_condicion_venta VARCHAR(2) NOT NULL DEFAULT '01',
    plazo_credito INT NOT NULL DEFAULT 0,
    id_medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    es_gasto VARCHAR(1) NOT NULL DEFAULT 'N',
    fecha_emision DATETIME NULL,
    fecha_emision_texto VARCHAR(40) NOT NULL DEFAULT '',
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    total_servicios_gravados DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_servicios_excentos DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_servicios_exonerado DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_mercancias_gravadas DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_mercancias_excentas DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_mercancias_exonerada DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_gravado DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_excento DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_exonerado DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_descuentos DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_venta_neta DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_impuesto DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_otros_cargos DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_comprobante DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_IVA DECIMAL(18,5) NOT NULL DEFAULT 0,
    total_IVA_devuelto DECIMAL(18,5) NOT NULL DEFAULT 0,
    referencia_clave VARCHAR(50) NOT NULL DEFAULT '',
    referencia_codigo VARCHAR(2) NOT NULL DEFAULT '',
    referencia_razon VARCHAR(500) NOT NULL DEFAULT '',
    documento_xml MEDIUMTEXT NOT NULL,
    origen VARCHAR(10) NOT NULL,
    estado VARCHAR(1) NOT NULL DEFAULT 'P',
    id_documento_interno INT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_registro DATETIME NOT NULL,
    usuario_procesa VARCHAR(50) NULL,
    fecha_procesa DATETIME NULL,
    UNIQUE KEY uq_recepcion_temp_documentos (id_cliente_ws, clave)
);

CREATE TABLE IF NOT EXISTS recepcion_temp_detalle (
    id_documento INT NOT NULL,
    linea INT NOT NULL,
    codigo_producto_proveedor VARCHAR(50) NOT NULL,
    codigo_cabys VARCHAR(20) NOT NULL DEFAULT '',
    detalle VARCHAR(300) NOT NULL DEFAULT '',
    unidad_medida VARCHAR(20) NOT NULL DEFAULT '',
    unidad_medida_comercial VARCHAR(20) NOT NULL DEFAULT '',
    cantidad DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_unitario DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_descuento DECIMAL(18,5) NOT NULL DEFAULT 0,
    subtotal DECIMAL(18,5) NOT NULL DEFAULT 0,
    tarifa_impuesto DECIMAL(9,2) NOT NULL DEFAULT 0,
    monto_impuesto DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total_linea DECIMAL(18,5) NOT NULL DEFAULT 0,
    PRIMARY KEY (id_documento, linea)
);

-- A supplier's product code matched to the company's own product at a location (the
-- "homologation"). codigo_producto_original NULL: received but not yet matched.
CREATE TABLE IF NOT EXISTS recepcion_homologaciones (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    identificacion_proveedor VARCHAR(20) NOT NULL,
    tipo_identificacion_proveedor VARCHAR(2) NOT NULL DEFAULT '',
    nombre_proveedor VARCHAR(300) NOT NULL DEFAULT '',
    codigo_producto_proveedor VARCHAR(50) NOT NULL,
    nombre_producto_proveedor VARCHAR(300) NOT NULL DEFAULT '',
    codigo_cabys_proveedor VARCHAR(20) NOT NULL DEFAULT '',
    codigo_producto_original VARCHAR(50) NULL,
    nombre_producto_original VARCHAR(300) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    UNIQUE KEY uq_recepcion_homologaciones (id_cliente_ws, nom_localizacion, identificacion_proveedor, codigo_producto_proveedor)
);

-- The company's mailboxes the reception reads. compartir: 1 = register the documents under the
-- location of the user who reads, 0 = under the mailbox's location.
CREATE TABLE IF NOT EXISTS recepcion_correos_clientes_ws (
    id_cliente_ws INT NOT NULL,
    cuenta VARCHAR(200) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    host VARCHAR(200) NOT NULL,
    puerto VARCHAR(10) NOT NULL,
    password VARCHAR(200) NOT NULL,
    compartir VARCHAR(1) NOT NULL DEFAULT '0',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, cuenta)
);

-- The stand-in mail server's accounts (what an IMAP login is checked against).
CREATE TABLE IF NOT EXISTS correo_cuentas (
    cuenta VARCHAR(200) PRIMARY KEY,
    password VARCHAR(200) NOT NULL,
    host VARCHAR(200) NOT NULL,
    puerto INT NOT NULL DEFAULT 993
);
INSERT IGNORE INTO correo_cuentas VALUES ('recepcion@comercialdemo.test', 'Recepcion2026', 'imap.comercialdemo.test', 993);

-- Messages of a mailbox already read by the reception.
CREATE TABLE IF NOT EXISTS recepcion_correos_leidos (
    cuenta VARCHAR(200) NOT NULL,
    id_correo INT NOT NULL,
    fecha DATETIME NOT NULL,
    PRIMARY KEY (cuenta, id_correo)
);

-- What happened to each received document, and to each reading of a mailbox.
CREATE TABLE IF NOT EXISTS recepcion_logs (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    clave VARCHAR(60) NOT NULL DEFAULT '',
    origen VARCHAR(200) NOT NULL DEFAULT '',
    mensaje VARCHAR(1000) NOT NULL DEFAULT '',
    error VARCHAR(1000) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL
);
CREATE TABLE IF NOT EXISTS recepcion_logs_recuperacion (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    cuenta VARCHAR(200) NOT NULL DEFAULT '',
    mensaje VARCHAR(1000) NOT NULL DEFAULT '',
    error VARCHAR(1000) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL
);

DELIMITER $$

-- Text of the nodes an XPath names (a path naming one node), entities decoded; '' when absent.
DROP FUNCTION IF EXISTS xml_texto $$
CREATE FUNCTION xml_texto(p_xml MEDIUMTEXT, p_ruta VARCHAR(300)) RETURNS VARCHAR(2000) DETERMINISTIC
BEGIN
    RETURN REPLACE(REPLACE(REPLACE(REPLACE(REPLACE(TRIM(ExtractValue(p_xml, p_ruta)),
           '&lt;', '<'), '&gt;', '>'), '&quot;', '"'), '&apos;', ''''), '&amp;', '&');
END $$

DROP FUNCTION IF EXISTS xml_decimal $$
CREATE FUNCTION xml_decimal(p_xml MEDIUMTEXT, p_ruta VARCHAR(300)) RETURNS DECIMAL(18,5) DETERMINISTIC
BEGIN
    DECLARE v_texto VARCHAR(2000) DEFAULT xml_texto(p_xml, p_ruta);
    IF v_texto REGEXP '^-?[0-9]+(\\.[0-9]+)?$' THEN
        RETURN CAST(v_texto AS DECIMAL(18,5));
    END IF;
    RETURN 0;
END $$

-- Text made safe to put inside an XML element.
DROP FUNCTION IF EXISTS xml_escapar $$
CREATE FUNCTION xml_escapar(p_texto VARCHAR(2000)) RETURNS VARCHAR(4000) DETERMINISTIC
BEGIN
    RETURN REPLACE(REPLACE(REPLACE(IFNULL(p_texto, ''), '&', '&amp;'), '<', '&lt;'), '>', '&gt;');
END $$

-- A date typed as dd/MM/yyyy (the received-documents screen) or ISO; NULL for anything else.
DROP FUNCTION IF EXISTS fecha_corta_dmy $$
CREATE FUNCTION fecha_corta_dmy(p_texto VARCHAR(40)) RETURNS DATE DETERMINISTIC
BEGIN
    DECLARE v_texto VARCHAR(40) DEFAULT TRIM(SUBSTRING_INDEX(IFNULL(p_texto, ''), ' ', 1));
    IF v_texto REGEXP '^[0-9]{4}-[0-9]{1,2}-[0-9]{1,2}$' THEN
        RETURN STR_TO_DATE(v_texto, '%Y-%m-%d');
    ELSEIF v_texto REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}$' THEN
        RETURN STR_TO_DATE(v_texto, '%d/%m/%Y');
    END IF;
    RETURN NULL;
END $$

-- The time as the tax authority's documents write it (Costa Rica, UTC-6).
DROP PROCEDURE IF EXISTS ToRfc3339String $$
CREATE PROCEDURE ToRfc3339String(IN p_fecha DATETIME)
BEGIN
    SELECT DATE_FORMAT(p_fecha, '%Y-%m-%dT%H:%i:%s-06:00') AS fecha;
END $$

DROP PROCEDURE IF EXISTS SelectTiposdeMensajeRecepcion $$
CREATE PROCEDURE SelectTiposdeMensajeRecepcion()
BEGIN
    SELECT '1' AS id_mensaje, 'Aceptado' AS mensaje
    UNION ALL SELECT '2', 'Aceptado Parcialmente'
    UNION ALL SELECT '3', 'Rechazado';
END $$

-- Confirms a supplier's document: keeps the confirmation with its own consecutive
-- (branch 3 + terminal 5 + type 05/06/07 + number 10) and builds the reception message XML. The
-- row is answered (comprobante_xml is what is sent to the tax authority).
DROP PROCEDURE IF EXISTS ProcesoDocumentoRecepcion $$
CREATE PROCEDURE ProcesoDocumentoRecepcion(IN p_id_cliente_ws INT, IN p_tipo_mensaje VARCHAR(5), IN p_detalle_mensaje VARCHAR(300),
    IN p_tipo_documento VARCHAR(2), IN p_clave VARCHAR(50), IN p_tipo_id_emisor VARCHAR(2), IN p_id_emisor VARCHAR(20),
    IN p_monto_impuesto DECIMAL(18,5), IN p_monto_comprobante DECIMAL(18,5), IN p_usuario VARCHAR(50), IN p_fecha_emision VARCHAR(40),
    IN p_sucursal VARCHAR(10), IN p_terminal VARCHAR(10), IN p_nombre_emisor VARCHAR(300), IN p_fecha_documento VARCHAR(40),
    IN p_codigo_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_total_mercancias_gravadas DECIMAL(18,5),
    IN p_total_serv_gravados DECIMAL(18,5), IN p_total_serv_exentos DECIMAL(18,5), IN p_total_mercancias_exentas DECIMAL(18,5),
    IN p_total_gravado DECIMAL(18,5), IN p_total_exento DECIMAL(18,5), IN p_total_venta DECIMAL(18,5),
    IN p_total_descuentos DECIMAL(18,5), IN p_total_venta_neta DECIMAL(18,5), IN p_codigo_actividad VARCHAR(10),
    IN p_es_gasto TINYINT, IN p_condicion_impuesto VARCHAR(2), IN p_porcentaje DECIMAL(9,2),
    IN p_total_serv_exonerados DECIMAL(18,5), IN p_total_mercancias_exoneradas DECIMAL(18,5),
    IN p_total_exonerado DECIMAL(18,5), IN p_total_otros_cargos DECIMAL(18,5))
BEGIN
    DECLARE v_tipo_mr VARCHAR(2) DEFAULT CASE TRIM(p_tipo_mensaje) WHEN '1' THEN '05' WHEN '2' THEN '06' ELSE '07' END;
    DECLARE v_prefijo VARCHAR(10) DEFAULT CONCAT(LPAD(RIGHT(IFNULL(p_sucursal, '1'), 3), 3, '0'), LPAD(RIGHT(IFNULL(p_terminal, '1'), 5), 5, '0'));
    DECLARE v_numero BIGINT;
    DECLARE v_consecutivo VARCHAR(20);
    DECLARE v_receptor VARCHAR(30);
    DECLARE v_impuesto DECIMAL(18,5) DEFAULT GREATEST(IFNULL(p_monto_impuesto, 0), 0);
    DECLARE v_xml MEDIUMTEXT;
    DECLARE v_id INT;

    IF TRIM(p_tipo_mensaje) NOT IN ('1', '2', '3') THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'El tipo de mensaje debe ser 1 (aceptado), 2 (parcial) o 3 (rechazado).';
    END IF;
    SELECT IFNULL(MAX(CAST(RIGHT(consecutivo_receptor, 10) AS UNSIGNED)), 0) + 1 INTO v_numero
      FROM recepcion_documentos
     WHERE id_cliente_ws = p_id_cliente_ws AND LEFT(consecutivo_receptor, 10) = CONCAT(v_prefijo, v_tipo_mr);
    SET v_consecutivo = CONCAT(v_prefijo, v_tipo_mr, LPAD(v_numero, 10, '0'));
    SELECT identificacion INTO v_receptor FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;

    SET v_xml = CONCAT('<?xml version="1.0" encoding="utf-8"?>',
        '<MensajeReceptor xmlns="https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/mensajeReceptor">',
        '<Clave>', xml_escapar(p_clave), '</Clave>',
        '<NumeroCedulaEmisor>', xml_escapar(p_id_emisor), '</NumeroCedulaEmisor>',
        '<FechaEmisionDoc>', xml_escapar(p_fecha_emision), '</FechaEmisionDoc>',
        '<Mensaje>', TRIM(p_tipo_mensaje), '</Mensaje>',
        '<DetalleMensaje>', xml_escapar(LEFT(IFNULL(p_detalle_mensaje, ''), 160)), '</DetalleMensaje>',
        '<MontoTotalImpuesto>', ROUND(v_impuesto, 5), '</MontoTotalImpuesto>',
        IF(IFNULL(p_codigo_actividad, '') = '', '', CONCAT('<CodigoActividad>', xml_escapar(p_codigo_actividad), '</CodigoActividad>')),
        IF(IFNULL(p_es_gasto, 0) = 0 OR IFNULL(p_condicion_impuesto, '') = '', '', CONCAT('<CondicionImpuesto>', p_condicion_impuesto, '</CondicionImpuesto>',
           '<MontoTotalImpuestoAcreditar>', ROUND(v_impuesto * IFNULL(p_porcentaje, 0) / 13, 5), '</MontoTotalImpuestoAcreditar>',
           '<MontoTotalDeGastoAplicable>', ROUND(IFNULL(p_total_venta_neta, 0), 5), '</MontoTotalDeGastoAplicable>')),
        '<TotalFactura>', ROUND(IFNULL(p_monto_comprobante, 0), 5), '</TotalFactura>',
        '<NumeroCedulaReceptor>', xml_escapar(IFNULL(v_receptor, '')), '</NumeroCedulaReceptor>',
        '<NumeroConsecutivoReceptor>', v_consecutivo, '</NumeroConsecutivoReceptor>',
        '</MensajeReceptor>');

    INSERT INTO recepcion_documentos (id_cliente_ws, clave, tipo_documento, tipo_mensaje, detalle_mensaje,
        tipo_identificacion_emisor, identificacion_emisor, nombre_emisor, monto_impuesto, total_comprobante,
        fecha_documento, fecha_confirmacion, codigo_moneda, tipo_cambio, total_mercancias_gravadas, total_serv_gravados,
        total_serv_exentos, total_mercancias_exentas, total_gravado, total_exento, total_venta, total_descuentos,
        total_venta_neta, total_serv_exonerados, total_mercancias_exoneradas, total_exonerado, total_otros_cargos,
        codigo_actividad, es_gasto, condicion_impuesto, porcentaje_acreditacion, sucursal, terminal,
        consecutivo_receptor, comprobante_xml, usuario, fecha_registro)
    VALUES (p_id_cliente_ws, IFNULL(p_clave, ''), IFNULL(p_tipo_documento, ''), TRIM(p_tipo_mensaje), IFNULL(p_detalle_mensaje, ''),
        IFNULL(p_tipo_id_emisor, ''), IFNULL(p_id_emisor, ''), IFNULL(p_nombre_emisor, ''), v_impuesto, IFNULL(p_monto_comprobante, 0),
        IFNULL(p_fecha_documento, ''), IFNULL(p_fecha_emision, ''), IFNULL(NULLIF(p_codigo_moneda, ''), 'CRC'), IFNULL(p_tipo_cambio, 1),
        IFNULL(p_total_mercancias_gravadas, 0), IFNULL(p_total_serv_gravados, 0), IFNULL(p_total_serv_exentos, 0),
        IFNULL(p_total_mercancias_exentas, 0), IFNULL(p_total_gravado, 0), IFNULL(p_total_exento, 0), IFNULL(p_total_venta, 0),
        IFNULL(p_total_descuentos, 0), IFNULL(p_total_venta_neta, 0), IFNULL(p_total_serv_exonerados, 0),
        IFNULL(p_total_mercancias_exoneradas, 0), IFNULL(p_total_exonerado, 0), IFNULL(p_total_otros_cargos, 0),
        IFNULL(p_codigo_actividad, ''), IFNULL(p_es_gasto, 0), IF(IFNULL(p_es_gasto, 0) = 0, '', IFNULL(p_condicion_impuesto, '')),
        IF(IFNULL(p_es_gasto, 0) = 0, 0, IFNULL(p_porcentaje, 0)),
        IFNULL(p_sucursal, ''), IFNULL(p_terminal, ''), v_consecutivo, v_xml, IFNULL(p_usuario, ''), NOW());
    SET v_id = LAST_INSERT_ID();

    SELECT id_recepcion, clave, tipo_documento, tipo_mensaje, consecutivo_receptor, identificacion_emisor,
           comprobante_xml, estado_hacienda
      FROM recepcion_documentos WHERE id_recepcion = v_id;
END $$

-- Sends a confirmation (the table ProcesoDocumentoRecepcion answered: its first row's
-- id_recepcion) to the tax authority, which receives it as PENDIENTE; its verdict is asked later
-- (pending-reception screen). Mensaje says what happened.
DROP PROCEDURE IF EXISTS ProcesarDocumentoHaciendaRecepcion $$
CREATE PROCEDURE ProcesarDocumentoHaciendaRecepcion(IN p_id_cliente_ws INT, IN p_tabla LONGTEXT, IN p_sucursal VARCHAR(10),
    IN p_terminal VARCHAR(10), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT CAST(JSON_VALUE(IF(JSON_VALID(p_tabla), p_tabla, '[]'), '$[0].id_recepcion') AS UNSIGNED);
    DECLARE v_clave VARCHAR(50);
    DECLARE v_consecutivo VARCHAR(20);
    DECLARE v_tipo_mensaje VARCHAR(1);
    DECLARE v_xml MEDIUMTEXT;
    DECLARE v_estado VARCHAR(20);

    SELECT clave, consecutivo_receptor, tipo_mensaje, comprobante_xml INTO v_clave, v_consecutivo, v_tipo_mensaje, v_xml
      FROM recepcion_documentos WHERE id_recepcion = v_id AND id_cliente_ws = p_id_cliente_ws;
    IF v_clave IS NULL THEN
        SELECT 'No se encontró la confirmación a enviar a Hacienda.' AS Mensaje, 'ERROR' AS Estado;
    ELSE
        CALL hacienda_recibir(p_id_cliente_ws, v_id, CASE v_tipo_mensaje WHEN '1' THEN '05' WHEN '2' THEN '06' ELSE '07' END,
                              v_clave, v_consecutivo, v_xml, '', '', p_usuario, v_estado);
        UPDATE recepcion_documentos SET estado_hacienda = LEFT(v_estado, 1) WHERE id_recepcion = v_id;
        SELECT CONCAT('Confirmación ', v_consecutivo, ' enviada a Hacienda. Estado: ',
                      IF(v_estado = 'PENDIENTE', 'procesando (consulte su estado en Pendientes de Recepción)', LOWER(v_estado)), '.') AS Mensaje,
               v_estado AS Estado, v_consecutivo AS Consecutivo;
    END IF;
END $$

-- Registers one received XML (e-mail attachment or a file): a supplier's factura, tiquete, nota
-- de crédito or nota de débito addressed to the company becomes a temporary document with its
-- lines; an unknown supplier waits in A02's proveedores_temporales_recepcion; a supplier product
-- never matched waits in recepcion_homologaciones. p_error is '' on success, else the reason
-- (nothing kept). Both are written to recepcion_logs.
DROP PROCEDURE IF EXISTS recepcion_importar_xml $$
CREATE PROCEDURE recepcion_importar_xml(IN p_id_cliente_ws INT, IN p_xml MEDIUMTEXT, IN p_localizacion VARCHAR(100),
    IN p_usuario VARCHAR(50), IN p_origen VARCHAR(200), OUT p_mensaje VARCHAR(1000), OUT p_error VARCHAR(1000))
BEGIN
    DECLARE v_clave VARCHAR(60) DEFAULT xml_texto(p_xml, '/*/Clave');
    DECLARE v_tipo VARCHAR(2);
    DECLARE v_receptor VARCHAR(30) DEFAULT xml_texto(p_xml, '/*/Receptor/Identificacion/Numero');
    DECLARE v_empresa VARCHAR(30);
    DECLARE v_emisor VARCHAR(30) DEFAULT xml_texto(p_xml, '/*/Emisor/Identificacion/Numero');
    DECLARE v_tipo_emisor VARCHAR(2) DEFAULT xml_texto(p_xml, '/*/Emisor/Identificacion/Tipo');
    DECLARE v_nombre_emisor VARCHAR(300) DEFAULT xml_texto(p_xml, '/*/Emisor/Nombre');
    DECLARE v_id INT;
    DECLARE v_lineas INT;
    DECLARE v_i INT DEFAULT 1;
    DECLARE v_ruta VARCHAR(100);
    DECLARE v_codigo VARCHAR(50);
    DECLARE v_detalle VARCHAR(300);
    DECLARE v_cabys VARCHAR(20);
    DECLARE v_sucursal VARCHAR(5) DEFAULT '001';
    DECLARE v_terminal VARCHAR(10) DEFAULT '00001';
    DECLARE v_fecha_texto VARCHAR(40) DEFAULT xml_texto(p_xml, '/*/FechaEmision');
    DECLARE v_moneda VARCHAR(5);
    DECLARE v_pendientes INT DEFAULT 0;

    SET p_mensaje = '';
    SET p_error = '';
    SELECT identificacion INTO v_empresa FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
    SELECT sucursal, nro_terminal INTO v_sucursal, v_terminal FROM localizaciones
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_localizacion;
    SET v_tipo = IF(v_clave REGEXP '^[0-9]{50}$', SUBSTRING(v_clave, 30, 2), '');

    IF IFNULL(p_localizacion, '') = '' OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_localizacion) THEN
        SET p_error = CONCAT('La localización "', IFNULL(p_localizacion, ''), '" no existe.');
    ELSEIF v_clave = '' THEN
        SET p_error = 'El archivo no es un comprobante electrónico (no tiene Clave).';
    ELSEIF v_tipo NOT IN ('01', '02', '03', '04') THEN
        SET p_error = CONCAT('El comprobante ', v_clave, ' no es una factura, tiquete, nota de crédito o nota de débito.');
    ELSEIF v_emisor = '' THEN
        SET p_error = CONCAT('El comprobante ', v_clave, ' no indica la identificación del emisor.');
    ELSEIF v_tipo <> '04' AND v_receptor <> IFNULL(v_empresa, '') THEN
        SET p_error = CONCAT('El comprobante ', v_clave, ' está dirigido a la identificación ', v_receptor,
                             ', no a la de esta empresa (', IFNULL(v_empresa, ''), ').');
    ELSEIF EXISTS (SELECT 1 FROM recepcion_temp_documentos WHERE id_cliente_ws = p_id_cliente_ws AND clave = v_clave) THEN
        SET p_error = CONCAT('El comprobante ', v_clave, ' ya había sido recibido.');
    ELSE
        SET v_moneda = IFNULL(NULLIF(xml_texto(p_xml, '/*/ResumenFactura/CodigoTipoMoneda/CodigoMoneda'), ''),
                              IFNULL(NULLIF(xml_texto(p_xml, '/*/ResumenFactura/CodigoMoneda'), ''), 'CRC'));
        INSERT INTO recepcion_temp_documentos (id_cliente_ws, tipo_documento, clave, num_consecutivo, nom_localizacion, sucursal,
            nro_terminal, id_tipo_identificacion, identificacion_proveedor, nombre_proveedor, correo_proveedor,
            id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, codigo_actividad, fecha_emision,
            fecha_emision_texto, observaciones, total_servicios_gravados, total_servicios_excentos, total_servicios_exonerado,
            total_mercancias_gravadas, total_mercancias_excentas, total_mercancias_exonerada, total_gravado, total_excento,
            total_exonerado, total_venta, total_descuentos, total_venta_neta, total_impuesto, total_otros_cargos,
            total_comprobante, total_IVA, total_IVA_devuelto, referencia_clave, referencia_codigo, referencia_razon,
            documento_xml, origen, usuario, fecha_registro)
        VALUES (p_id_cliente_ws, v_tipo, v_clave, xml_texto(p_xml, '/*/NumeroConsecutivo'), p_localizacion, IFNULL(v_sucursal, '001'),
            IFNULL(v_terminal, '00001'), v_tipo_emisor, v_emisor, v_nombre_emisor, xml_texto(p_xml, '/*/Emisor/CorreoElectronico'),
            IFNULL(NULLIF(xml_texto(p_xml, '/*/CondicionVenta'), ''), '01'),
            IF(xml_texto(p_xml, '/*/PlazoCredito') REGEXP '^[0-9]+$', CAST(xml_texto(p_xml, '/*/PlazoCredito') AS UNSIGNED), 0),
            IFNULL(NULLIF(xml_texto(p_xml, '/*/MedioPago[1]'), ''), '01'), v_moneda,
            IF(v_moneda = 'CRC', 1, GREATEST(xml_decimal(p_xml, '/*/ResumenFactura/CodigoTipoMoneda/TipoCambio'), xml_decimal(p_xml, '/*/ResumenFactura/TipoCambio'))),
            xml_texto(p_xml, '/*/CodigoActividad'),
            STR_TO_DATE(LEFT(REPLACE(v_fecha_texto, 'T', ' '), 19), '%Y-%m-%d %H:%i:%s'), v_fecha_texto,
            LEFT(CONCAT('Recibido de ', v_nombre_emisor, ', consecutivo ', xml_texto(p_xml, '/*/NumeroConsecutivo')), 500),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalServGravados'), xml_decimal(p_xml, '/*/ResumenFactura/TotalServExentos'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalServExonerado'), xml_decimal(p_xml, '/*/ResumenFactura/TotalMercanciasGravadas'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalMercanciasExentas'), xml_decimal(p_xml, '/*/ResumenFactura/TotalMercExonerada'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalGravado'), xml_decimal(p_xml, '/*/ResumenFactura/TotalExento'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalExonerado'), xml_decimal(p_xml, '/*/ResumenFactura/TotalVenta'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalDescuentos'), xml_decimal(p_xml, '/*/ResumenFactura/TotalVentaNeta'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalImpuesto'), xml_decimal(p_xml, '/*/ResumenFactura/TotalOtrosCargos'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalComprobante'), xml_decimal(p_xml, '/*/ResumenFactura/TotalImpuesto'),
            xml_decimal(p_xml, '/*/ResumenFactura/TotalIVADevuelto'),
            xml_texto(p_xml, '/*/InformacionReferencia[1]/Numero'), LEFT(xml_texto(p_xml, '/*/InformacionReferencia[1]/Codigo'), 2),
            LEFT(xml_texto(p_xml, '/*/InformacionReferencia[1]/Razon'), 500),
            p_xml, IF(p_origen LIKE '%@%', 'CORREO', 'MANUAL'), IFNULL(p_usuario, ''), NOW());
        SET v_id = LAST_INSERT_ID();

        SET v_lineas = CAST(ExtractValue(p_xml, 'count(/*/DetalleServicio/LineaDetalle)') AS UNSIGNED);
        WHILE v_i <= v_lineas DO
            SET v_ruta = CONCAT('/*/DetalleServicio/LineaDetalle[', v_i, ']');
            SET v_cabys = xml_texto(p_xml, CONCAT(v_ruta, '/Codigo'));
            SET v_codigo = IFNULL(NULLIF(xml_texto(p_xml, CONCAT(v_ruta, '/CodigoComercial[1]/Codigo')), ''), v_cabys);
            SET v_codigo = IF(v_codigo = '', CONCAT('LINEA', v_i), v_codigo);
            SET v_detalle = LEFT(xml_texto(p_xml, CONCAT(v_ruta, '/Detalle')), 300);
            INSERT INTO recepcion_temp_detalle (id_documento, linea, codigo_producto_proveedor, codigo_cabys, detalle, unidad_medida,
                unidad_medida_comercial, cantidad, precio_unitario, monto_total, monto_descuento, subtotal, tarifa_impuesto,
                monto_impuesto, monto_total_linea)
            VALUES (v_id, v_i, v_codigo, v_cabys, v_detalle, xml_texto(p_xml, CONCAT(v_ruta, '/UnidadMedida')),
                LEFT(xml_texto(p_xml, CONCAT(v_ruta, '/UnidadMedidaComercial')), 20),
                xml_decimal(p_xml, CONCAT(v_ruta, '/Cantidad')), xml_decimal(p_xml, CONCAT(v_ruta, '/PrecioUnitario')),
                xml_decimal(p_xml, CONCAT(v_ruta, '/MontoTotal')), xml_decimal(p_xml, CONCAT('sum(', v_ruta, '/Descuento/MontoDescuento)')),
                xml_decimal(p_xml, CONCAT(v_ruta, '/SubTotal')), xml_decimal(p_xml, CONCAT(v_ruta, '/Impuesto[1]/Tarifa')),
                xml_decimal(p_xml, CONCAT('sum(', v_ruta, '/Impuesto/Monto)')), xml_decimal(p_xml, CONCAT(v_ruta, '/MontoTotalLinea')));
            INSERT IGNORE INTO recepcion_homologaciones (id_cliente_ws, nom_localizacion, identificacion_proveedor,
                tipo_identificacion_proveedor, nombre_proveedor, codigo_producto_proveedor, nombre_producto_proveedor,
                codigo_cabys_proveedor, usuario, fecha)
            VALUES (p_id_cliente_ws, p_localizacion, v_emisor, v_tipo_emisor, v_nombre_emisor, v_codigo, v_detalle, v_cabys,
                IFNULL(p_usuario, ''), NOW());
            SET v_i = v_i + 1;
        END WHILE;

        IF NOT EXISTS (SELECT 1 FROM proveedores WHERE id_cliente_ws = p_id_cliente_ws AND cedula = v_emisor)
           AND NOT EXISTS (SELECT 1 FROM proveedores_temporales_recepcion WHERE id_cliente_ws = p_id_cliente_ws AND cedula = v_emisor) THEN
            INSERT INTO proveedores_temporales_recepcion (id_cliente_ws, cod_proveedor, proveedor, cedula, id_tipocedula,
                id_provincia, id_canton, id_distrito, senias, email, tel1, tel1_id_pais, codigo_actividad, fechacomiezorelacion,
                usuario_registro, fecha_registro)
            VALUES (p_id_cliente_ws, v_emisor, LEFT(v_nombre_emisor, 300), v_emisor, v_tipo_emisor,
                IFNULL(NULLIF(LEFT(xml_texto(p_xml, '/*/Emisor/Ubicacion/Provincia'), 1), ''), '0'),
                IFNULL(NULLIF(LEFT(xml_texto(p_xml, '/*/Emisor/Ubicacion/Canton'), 2), ''), '0'),
                IFNULL(NULLIF(LEFT(xml_texto(p_xml, '/*/Emisor/Ubicacion/Distrito'), 2), ''), '0'),
                LEFT(xml_texto(p_xml, '/*/Emisor/Ubicacion/OtrasSenas'), 500), LEFT(xml_texto(p_xml, '/*/Emisor/CorreoElectronico'), 200),
                LEFT(xml_texto(p_xml, '/*/Emisor/Telefono/NumTelefono'), 30), LEFT(xml_texto(p_xml, '/*/Emisor/Telefono/CodigoPais'), 5),
                LEFT(xml_texto(p_xml, '/*/CodigoActividad'), 10), CURDATE(), IFNULL(p_usuario, ''), NOW());
        END IF;

        SELECT COUNT(*) INTO v_pendientes FROM recepcion_temp_detalle d
          JOIN recepcion_homologaciones h ON h.id_cliente_ws = p_id_cliente_ws AND h.nom_localizacion = p_localizacion
                                          AND h.identificacion_proveedor = v_emisor AND h.codigo_producto_proveedor = d.codigo_producto_proveedor
         WHERE d.id_documento = v_id AND h.codigo_producto_original IS NULL;
        SET p_mensaje = CONCAT(CASE v_tipo WHEN '01' THEN 'Factura' WHEN '04' THEN 'Tiquete' WHEN '03' THEN 'Nota de crédito' ELSE 'Nota de débito' END,
                               ' ', v_clave, ' de ', v_nombre_emisor, ' registrada con ', v_lineas, ' línea(s)',
                               IF(v_pendientes > 0, CONCAT(', ', v_pendientes, ' producto(s) por homologar'), ''), '.');
    END IF;

    INSERT INTO recepcion_logs (id_cliente_ws, nom_localizacion, clave, origen, mensaje, error, fecha_creacion)
    VALUES (p_id_cliente_ws, IFNULL(p_localizacion, ''), LEFT(v_clave, 60), LEFT(IFNULL(p_origen, ''), 200), p_mensaje, p_error, NOW());
END $$

-- A file the user loaded on the confirmation screen is registered like a received e-mail's.
-- A document that cannot be registered answers a fault with the reason.
DROP PROCEDURE IF EXISTS ProcesoRecepcionXmlManual $$
CREATE PROCEDURE ProcesoRecepcionXmlManual(IN p_id_cliente_ws INT, IN p_xml MEDIUMTEXT, IN p_sucursal VARCHAR(10),
    IN p_terminal VARCHAR(10), IN p_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_mensaje VARCHAR(1000);
    DECLARE v_error VARCHAR(1000);
    CALL recepcion_importar_xml(p_id_cliente_ws, p_xml, p_localizacion, p_usuario, 'Archivo cargado', v_mensaje, v_error);
    IF v_error <> '' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = v_error;
    END IF;
    SELECT v_mensaje AS mensaje;
END $$

-- Reads a mailbox of the stand-in's mail server: checks the login, registers every XML document
-- attached to the messages not read before, and keeps a log line of the reading. Answers a summary.
DROP PROCEDURE IF EXISTS RecepcionDocumentos_ObtenerDesdeCorreo $$
CREATE PROCEDURE RecepcionDocumentos_ObtenerDesdeCorreo(IN p_puerto INT, IN p_cuenta VARCHAR(200), IN p_password VARCHAR(200),
    IN p_localizacion VARCHAR(100), IN p_host VARCHAR(200), IN p_id_cliente_ws INT)
BEGIN
    DECLARE v_password VARCHAR(200);
    DECLARE v_host VARCHAR(200);
    DECLARE v_puerto INT;
    DECLARE v_fin INT DEFAULT 0;
    DECLARE v_id_correo INT;
    DECLARE v_contenido MEDIUMTEXT;
    DECLARE v_mensaje VARCHAR(1000);
    DECLARE v_error VARCHAR(1000);
    DECLARE v_correos INT DEFAULT 0;
    DECLARE v_registrados INT DEFAULT 0;
    DECLARE v_errores VARCHAR(1000) DEFAULT '';
    DECLARE v_resumen VARCHAR(1000);
    DECLARE c_correos CURSOR FOR
        SELECT c.id FROM correos_enviados c
         WHERE FIND_IN_SET(TRIM(p_cuenta), REPLACE(REPLACE(c.destinatarios, ' ', ''), ';', ',')) > 0
           AND NOT EXISTS (SELECT 1 FROM recepcion_correos_leidos l WHERE l.cuenta = TRIM(p_cuenta) AND l.id_correo = c.id)
         ORDER BY c.id;
    DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_fin = 1;

    SELECT password, host, puerto INTO v_password, v_host, v_puerto FROM correo_cuentas WHERE cuenta = TRIM(p_cuenta);
    SET v_fin = 0;
    IF v_host IS NULL OR v_host <> TRIM(p_host) OR v_puerto <> p_puerto THEN
        SET v_error = CONCAT('No se pudo conectar al servidor ', IFNULL(p_host, ''), ':', IFNULL(p_puerto, ''),
                             ' con la cuenta ', IFNULL(p_cuenta, ''), '.');
    ELSEIF v_password <> p_password THEN
        SET v_error = CONCAT('Autenticación fallida para la cuenta ', p_cuenta, '.');
    ELSE
        SET v_error = '';
        OPEN c_correos;
        leer: LOOP
            FETCH c_correos INTO v_id_correo;
            IF v_fin = 1 THEN LEAVE leer; END IF;
            SET v_correos = v_correos + 1;
            BEGIN
                DECLARE v_fin_adj INT DEFAULT 0;
                DECLARE c_adjuntos CURSOR FOR
                    SELECT contenido FROM correos_adjuntos
                     WHERE id_correo = v_id_correo AND LOWER(nombre) LIKE '%.xml' AND contenido NOT LIKE '%<MensajeHacienda%'
                     ORDER BY id;
                DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_fin_adj = 1;
                OPEN c_adjuntos;
                adjuntos: LOOP
                    FETCH c_adjuntos INTO v_contenido;
                    IF v_fin_adj = 1 THEN LEAVE adjuntos; END IF;
                    CALL recepcion_importar_xml(p_id_cliente_ws, v_contenido, p_localizacion, 'RecepcionAutomatica', p_cuenta, v_mensaje, v_error);
                    IF v_error = '' THEN
                        SET v_registrados = v_registrados + 1;
                    ELSE
                        SET v_errores = LEFT(CONCAT(v_errores, IF(v_errores = '', '', ' | '), v_error), 1000);
                    END IF;
                END LOOP;
                CLOSE c_adjuntos;
            END;
            INSERT IGNORE INTO recepcion_correos_leidos (cuenta, id_correo, fecha) VALUES (TRIM(p_cuenta), v_id_correo, NOW());
            SET v_fin = 0;
        END LOOP;
        CLOSE c_correos;
        SET v_error = v_errores;
    END IF;

    SET v_resumen = CONCAT('Cuenta ', IFNULL(p_cuenta, ''), ': ', v_correos, ' correo(s) nuevo(s), ', v_registrados, ' documento(s) registrado(s).');
    INSERT INTO recepcion_logs_recuperacion (id_cliente_ws, nom_localizacion, cuenta, mensaje, error, fecha_creacion)
    VALUES (p_id_cliente_ws, IFNULL(p_localizacion, ''), IFNULL(p_cuenta, ''), v_resumen, IFNULL(v_error, ''), NOW());
    SELECT IF(IFNULL(v_error, '') = '', v_resumen, CONCAT(v_resumen, ' Errores: ', v_error)) AS resultado;
END $$

-- The company's mailboxes, in the column order the settings screen reads by position.
DROP PROCEDURE IF EXISTS SelectCorreosRecepcionClientesWs $$
CREATE PROCEDURE SelectCorreosRecepcionClientesWs(IN p_id_cliente_ws INT)
BEGIN
    SELECT host AS Servidor, puerto AS Puerto, cuenta AS Cuenta, password AS `Contraseña`, nom_localizacion AS `Localización`,
           IF(compartir = '1', 'SI', 'NO') AS `Para todas las loc. activas`, usuario AS Usuario,
           DATE_FORMAT(fecha, '%Y-%m-%d %H:%i') AS Fecha
      FROM recepcion_correos_clientes_ws WHERE id_cliente_ws = p_id_cliente_ws ORDER BY cuenta;
END $$

-- Adds a mailbox or changes the one with that account.
DROP PROCEDURE IF EXISTS ProcesoCorreosRecepcionClientesWs $$
CREATE PROCEDURE ProcesoCorreosRecepcionClientesWs(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_host VARCHAR(200),
    IN p_puerto VARCHAR(10), IN p_cuenta VARCHAR(200), IN p_password VARCHAR(200), IN p_compartir VARCHAR(1),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF IFNULL(TRIM(p_cuenta), '') NOT REGEXP '^[^@[:space:]]+@[^@[:space:]]+\\.[^@[:space:]]+$'
       OR IFNULL(TRIM(p_host), '') = '' OR IFNULL(p_puerto, '') NOT REGEXP '^[0-9]+$'
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SELECT FALSE AS procesado;
    ELSE
        INSERT INTO recepcion_correos_clientes_ws (id_cliente_ws, cuenta, nom_localizacion, host, puerto, password, compartir, usuario, fecha)
        VALUES (p_id_cliente_ws, TRIM(p_cuenta), p_nom_localizacion, TRIM(p_host), p_puerto, p_password,
                IF(p_compartir = '1', '1', '0'), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nom_localizacion = VALUES(nom_localizacion), host = VALUES(host), puerto = VALUES(puerto),
            password = VALUES(password), compartir = VALUES(compartir), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT TRUE AS procesado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectLogsRecepcionDocumentos $$
CREATE PROCEDURE SelectLogsRecepcionDocumentos(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(100))
BEGIN
    SELECT DATE_FORMAT(fecha_creacion, '%Y-%m-%d %H:%i:%s') AS fecha_creacion, clave AS Clave, nom_localizacion AS `Localización`,
           origen AS Origen, mensaje AS Mensaje, error AS Error
      FROM recepcion_logs
     WHERE id_cliente_ws = p_id_cliente_ws AND (IFNULL(TRIM(p_busqueda), '') = '' OR clave LIKE CONCAT('%', TRIM(p_busqueda), '%'))
     ORDER BY id DESC LIMIT 500;
END $$

DROP PROCEDURE IF EXISTS SelectLogsRecuperacionCorreos $$
CREATE PROCEDURE SelectLogsRecuperacionCorreos(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT DATE_FORMAT(fecha_creacion, '%Y-%m-%d %H:%i:%s') AS fecha_creacion, cuenta AS Cuenta, mensaje, error AS Error
      FROM recepcion_logs_recuperacion
     WHERE id_cliente_ws = p_id_cliente_ws AND (IFNULL(p_nom_localizacion, '') = '' OR nom_localizacion = p_nom_localizacion)
     ORDER BY id DESC LIMIT 500;
END $$

-- Table 0: supplier products already matched at the location; table 1: those still to match.
DROP PROCEDURE IF EXISTS SelectProductosHomologacion $$
CREATE PROCEDURE SelectProductosHomologacion(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT id AS Id, codigo_producto_original AS `Código Prod Interno`, nombre_producto_original AS `Nombre Prod Interno`,
           codigo_producto_proveedor AS `Código Prod Proveedor`, nombre_producto_proveedor AS `Nombre Prod Proveedor`,
           nom_localizacion AS `Localización`, nombre_proveedor AS `Nombre Proveedor`,
           tipo_identificacion_proveedor AS `Id Tipo Idenficación`, identificacion_proveedor AS `Identificación Proveedor`,
           codigo_cabys_proveedor AS `Cod Cabys Proveedor`
      FROM recepcion_homologaciones
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND codigo_producto_original IS NOT NULL
     ORDER BY nombre_proveedor, codigo_producto_proveedor;
    SELECT id AS Id, codigo_producto_proveedor AS `Cod Prod Proveedor`, nombre_producto_proveedor AS `Nombre Prod Proveedor`,
           nom_localizacion AS `Localización`, identificacion_proveedor AS `Identificación Proveedor`,
           tipo_identificacion_proveedor AS `Id Tipo Idenficación`, nombre_proveedor AS `Nombre Proveedor`,
           codigo_cabys_proveedor AS `Cod Cabys Proveedor`
      FROM recepcion_homologaciones
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND codigo_producto_original IS NULL
     ORDER BY nombre_proveedor, codigo_producto_proveedor;
END $$

-- Matches a supplier's product to an own product (id 0: a new match typed on the screen).
DROP PROCEDURE IF EXISTS ProcesarHomologacionProducto $$
CREATE PROCEDURE ProcesarHomologacionProducto(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id INT,
    IN p_identificacion_proveedor VARCHAR(20), IN p_tipo_identificacion_proveedor VARCHAR(2), IN p_nombre_proveedor VARCHAR(300),
    IN p_codigo_producto_proveedor VARCHAR(50), IN p_nombre_producto_proveedor VARCHAR(300), IN p_nombre_producto_original VARCHAR(300),
    IN p_codigo_producto_original VARCHAR(50), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF IFNULL(TRIM(p_codigo_producto_original), '') = '' OR IFNULL(TRIM(p_codigo_producto_proveedor), '') = ''
       OR IFNULL(TRIM(p_identificacion_proveedor), '') = '' THEN
        SELECT FALSE AS procesado;
    ELSEIF IFNULL(p_id, 0) > 0 AND EXISTS (SELECT 1 FROM recepcion_homologaciones WHERE id = p_id AND id_cliente_ws = p_id_cliente_ws) THEN
        UPDATE recepcion_homologaciones
           SET codigo_producto_original = TRIM(p_codigo_producto_original), nombre_producto_original = IFNULL(p_nombre_producto_original, ''),
               codigo_producto_proveedor = TRIM(p_codigo_producto_proveedor),
               nombre_producto_proveedor = IFNULL(NULLIF(p_nombre_producto_proveedor, ''), nombre_producto_proveedor),
               nom_localizacion = IFNULL(NULLIF(p_nom_localizacion, ''), nom_localizacion),
               usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id = p_id AND id_cliente_ws = p_id_cliente_ws;
        SELECT TRUE AS procesado;
    ELSE
        INSERT INTO recepcion_homologaciones (id_cliente_ws, nom_localizacion, identificacion_proveedor, tipo_identificacion_proveedor,
            nombre_proveedor, codigo_producto_proveedor, nombre_producto_proveedor, codigo_producto_original, nombre_producto_original,
            usuario, fecha)
        VALUES (p_id_cliente_ws, p_nom_localizacion, TRIM(p_identificacion_proveedor), IFNULL(p_tipo_identificacion_proveedor, ''),
            IFNULL(p_nombre_proveedor, ''), TRIM(p_codigo_producto_proveedor), IFNULL(p_nombre_producto_proveedor, ''),
            TRIM(p_codigo_producto_original), IFNULL(p_nombre_producto_original, ''), IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE codigo_producto_original = VALUES(codigo_producto_original),
            nombre_producto_original = VALUES(nombre_producto_original), usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT TRUE AS procesado;
    END IF;
END $$

-- Suppliers the reception created, in the column order the settings screen passes by position
-- to the supplier screen (0-26, then the two named reception columns).
DROP PROCEDURE IF EXISTS SelectProveedoresTemporalesRecepcion $$
CREATE PROCEDURE SelectProveedoresTemporalesRecepcion(IN p_id_cliente_ws INT)
BEGIN
    SELECT t.cod_proveedor AS `Código`, t.proveedor AS Proveedor, t.contacto AS Contacto, t.cedula AS `Cédula`,
           t.id_provincia AS id_provincia, p.nombre_provincia AS Provincia, t.id_canton AS id_canton, c.nombre_canton AS `Cantón`,
           t.id_distrito AS id_distrito, d.nombre_distrito AS Distrito, t.email AS Email, t.siteweb AS `Sitio Web`,
           t.tel1 AS `Teléfono 1`, t.tel1_id_pais AS `País Tel 1`, t.tel2 AS `Teléfono 2`, t.tel2_id_pais AS `País Tel 2`,
           t.celular AS Celular, t.fax AS Fax, DATE_FORMAT(IFNULL(t.fechacomiezorelacion, t.fecha_registro), '%Y-%m-%d') AS `Inicio Relación`,
           t.ind_excento_impuesto AS `Exento`, t.activo AS Activo, t.codigo_actividad AS `Actividad`,
           DATE_FORMAT(t.fecha_registro, '%Y-%m-%d %H:%i') AS `Registrado`, t.senias AS `Señas`, t.ind_pyme AS Pyme,
           t.id_tipocedula AS `Tipo Cédula`, t.tipodocumentosrecepcion AS `Tipo Docs Recepción`,
           t.recepcion_gasto_condicion_impuesto AS `Recepción Gasto Cond. Imp.`,
           CAST(t.recepcion_gasto_porcentaje_acreditacion AS SIGNED) AS `Recepción Gasto Porc. Acreditación IVA`
      FROM proveedores_temporales_recepcion t
      LEFT JOIN provincias p ON p.id_provincia = t.id_provincia
      LEFT JOIN cantones c ON c.id_provincia = t.id_provincia AND c.id_canton = t.id_canton
      LEFT JOIN distritos d ON d.id_provincia = t.id_provincia AND d.id_canton = t.id_canton AND d.id_distrito = t.id_distrito
     WHERE t.id_cliente_ws = p_id_cliente_ws
     ORDER BY t.proveedor;
END $$

-- Received documents of a type still to convert, of every location of the company (the user's own
-- location first); the filtered form narrows by emission date (dd/MM/yyyy), number and key.
DROP PROCEDURE IF EXISTS recepcion_temporales_lista $$
CREATE PROCEDURE recepcion_temporales_lista(IN p_id_cliente_ws INT, IN p_tipos VARCHAR(10), IN p_localizacion VARCHAR(100),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(60))
BEGIN
    DECLARE v_ini DATE DEFAULT fecha_corta_dmy(p_fecha_ini);
    DECLARE v_fin DATE DEFAULT fecha_corta_dmy(p_fecha_fin);
    DECLARE v_documento VARCHAR(50) DEFAULT TRIM(IFNULL(p_documento, ''));
    DECLARE v_clave VARCHAR(60) DEFAULT TRIM(IFNULL(p_clave, ''));
    IF p_tipos = '01,04' THEN
        SELECT t.id_documento AS `N° Factura`, IF(t.tipo_documento = '01', 'Factura', 'Tiquete') AS Tipo,
               t.num_consecutivo AS Consecutivo, t.clave AS Clave, t.nombre_proveedor AS Proveedor,
               t.identificacion_proveedor AS `Identificación`, DATE_FORMAT(t.fecha_emision, '%d/%m/%Y') AS `Fecha Emisión`,
               t.id_moneda AS Moneda, ROUND(t.total_comprobante, 2) AS Total,
               (SELECT COUNT(*) FROM recepcion_temp_detalle d
                  JOIN recepcion_homologaciones h ON h.id_cliente_ws = t.id_cliente_ws AND h.nom_localizacion = t.nom_localizacion
                                                  AND h.identificacion_proveedor = t.identificacion_proveedor
                                                  AND h.codigo_producto_proveedor = d.codigo_producto_proveedor
                 WHERE d.id_documento = t.id_documento AND h.codigo_producto_original IS NULL) AS `Productos sin homologar`,
               t.sucursal AS Sucursal, t.nro_terminal AS `N° Terminal`, t.nom_localizacion AS `Localización`
          FROM recepcion_temp_documentos t
         WHERE t.id_cliente_ws = p_id_cliente_ws AND t.estado = 'P' AND t.tipo_documento IN ('01', '04')
           AND (v_ini IS NULL OR DATE(t.fecha_emision) >= v_ini) AND (v_fin IS NULL OR DATE(t.fecha_emision) <= v_fin)
           AND (v_documento = '' OR CAST(t.id_documento AS CHAR) = v_documento OR t.num_consecutivo LIKE CONCAT('%', v_documento))
           AND (v_clave = '' OR t.clave LIKE CONCAT('%', v_clave, '%'))
         ORDER BY t.nom_localizacion <> IFNULL(p_localizacion, ''), t.fecha_emision DESC, t.id_documento DESC;
    ELSE
        -- A note refers to a purchase invoice by its key: the purchase invoice this reception made
        -- of it ("N° Factura"). Notes whose invoice was not converted yet are not listed.
        SELECT f.id_documento_interno AS `N° Factura`, t.id_documento AS `N° Documento`, t.clave AS `Consecutivo Hacienda`,
               t.num_consecutivo AS Consecutivo, t.nombre_proveedor AS Proveedor, DATE_FORMAT(t.fecha_emision, '%d/%m/%Y') AS `Fecha Emisión`,
               t.id_moneda AS Moneda, ROUND(t.total_comprobante, 2) AS Total, t.referencia_codigo AS `Codigo Ref`,
               t.tipo_cambio AS `Tipo de Cambio`, t.referencia_razon AS `Razon NC`, t.referencia_razon AS `Razon ND`,
               t.referencia_clave AS `Consecutivo Hacienda Factura`, t.sucursal AS Sucursal, t.nro_terminal AS `N° Terminal`,
               t.nom_localizacion AS `Localización`
          FROM recepcion_temp_documentos t
          JOIN recepcion_temp_documentos f ON f.id_cliente_ws = t.id_cliente_ws AND f.clave = t.referencia_clave
                                          AND f.tipo_documento IN ('01', '04') AND f.estado = 'S'
         WHERE t.id_cliente_ws = p_id_cliente_ws AND t.estado = 'P' AND t.tipo_documento = p_tipos
           AND (v_ini IS NULL OR DATE(t.fecha_emision) >= v_ini) AND (v_fin IS NULL OR DATE(t.fecha_emision) <= v_fin)
           AND (v_documento = '' OR CAST(t.id_documento AS CHAR) = v_documento OR t.num_consecutivo LIKE CONCAT('%', v_documento))
           AND (v_clave = '' OR t.clave LIKE CONCAT('%', v_clave, '%'))
         ORDER BY t.nom_localizacion <> IFNULL(p_localizacion, ''), t.fecha_emision DESC, t.id_documento DESC;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectFacturasTiquetesTempRecepcionCorreo $$
CREATE PROCEDURE SelectFacturasTiquetesTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '01,04', p_localizacion, NULL, NULL, NULL, NULL);
END $$

DROP PROCEDURE IF EXISTS SelectFacturasTiquetesTempRecepcionCorreoFiltro $$
CREATE PROCEDURE SelectFacturasTiquetesTempRecepcionCorreoFiltro(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(60))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '01,04', p_localizacion, p_fecha_ini, p_fecha_fin, p_documento, p_clave);
END $$

DROP PROCEDURE IF EXISTS SelectNCTempRecepcionCorreo $$
CREATE PROCEDURE SelectNCTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '03', p_localizacion, NULL, NULL, NULL, NULL);
END $$

DROP PROCEDURE IF EXISTS SelectNCTempRecepcionCorreoFiltro $$
CREATE PROCEDURE SelectNCTempRecepcionCorreoFiltro(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(60))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '03', p_localizacion, p_fecha_ini, p_fecha_fin, p_documento, p_clave);
END $$

DROP PROCEDURE IF EXISTS SelectNDTempRecepcionCorreo $$
CREATE PROCEDURE SelectNDTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '02', p_localizacion, NULL, NULL, NULL, NULL);
END $$

DROP PROCEDURE IF EXISTS SelectNDTempRecepcionCorreoFiltro $$
CREATE PROCEDURE SelectNDTempRecepcionCorreoFiltro(IN p_id_cliente_ws INT, IN p_localizacion VARCHAR(100),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(60))
BEGIN
    CALL recepcion_temporales_lista(p_id_cliente_ws, '02', p_localizacion, p_fecha_ini, p_fecha_fin, p_documento, p_clave);
END $$

-- The header of a received invoice or ticket still to convert (no row once converted). The
-- supplier's credit term (days) is given as the program's term catalogue has it: months, 0 to 3.
DROP PROCEDURE IF EXISTS SelectDatosFacturaTiqueteTempRecepcionCorreo $$
CREATE PROCEDURE SelectDatosFacturaTiqueteTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_id_documento INT, IN p_sucursal VARCHAR(10),
    IN p_terminal VARCHAR(10), IN p_localizacion VARCHAR(100))
BEGIN
    SELECT t.id_documento, IF(t.tipo_documento = '01', 'Factura Electrónica', 'Tiquete Electrónico') AS `Tipo Documento`,
           t.nombre_proveedor AS Proveedor, t.identificacion_proveedor AS `N° Identificación`, t.id_tipo_identificacion,
           t.id_condicion_venta, CAST(LEAST(3, CEIL(t.plazo_credito / 30)) AS CHAR) AS plazo_credito, t.id_medio_pago, t.id_moneda AS Monedas,
           t.tipo_cambio, t.observaciones AS Observaciones, t.clave AS Clave, t.num_consecutivo AS Consecutivo,
           t.codigo_actividad, t.es_gasto, DATE_FORMAT(t.fecha_emision, '%Y-%m-%d %H:%i:%s') AS `Fecha Emisión`,
           t.total_servicios_gravados, t.total_servicios_excentos, t.total_servicios_exonerado, t.total_mercancias_gravadas,
           t.total_mercancias_excentas, t.total_mercancias_exonerada, t.total_gravado, t.total_excento, t.total_exonerado,
           t.total_venta, t.total_descuentos, t.total_venta_neta, t.total_impuesto, t.total_otros_cargos, t.total_comprobante,
           t.total_IVA, t.total_IVA_devuelto
      FROM recepcion_temp_documentos t
     WHERE t.id_cliente_ws = p_id_cliente_ws AND t.id_documento = p_id_documento AND t.tipo_documento IN ('01', '04')
       AND t.estado = 'P' AND (IFNULL(p_localizacion, '') = '' OR t.nom_localizacion = p_localizacion);
END $$

-- The lines of a received document; "Código Producto" is the own product its supplier code is
-- matched to at the document's location ('' while not matched).
DROP PROCEDURE IF EXISTS recepcion_temporal_lineas $$
CREATE PROCEDURE recepcion_temporal_lineas(IN p_id_cliente_ws INT, IN p_tipos VARCHAR(10), IN p_id_documento INT)
BEGIN
    SELECT d.linea AS `Línea`, IFNULL(h.codigo_producto_original, '') AS `Código Producto`,
           IFNULL(h.nombre_producto_original, '') AS `Producto Interno`, d.codigo_producto_proveedor AS `Código Proveedor`,
           d.detalle AS `Descripción`, ROUND(d.cantidad, 3) AS Cantidad, d.unidad_medida AS Unidad,
           ROUND(d.precio_unitario, 5) AS `Precio Unitario`,
           ROUND(IF(d.monto_total = 0, 0, d.monto_descuento * 100 / d.monto_total), 2) AS `% Descuento`,
           ROUND(d.monto_descuento, 2) AS Descuento, ROUND(d.subtotal, 2) AS Subtotal, d.tarifa_impuesto AS `% IVA`,
           ROUND(d.monto_impuesto, 2) AS Impuesto, ROUND(d.monto_total_linea, 2) AS `Total Línea`
      FROM recepcion_temp_documentos t
      JOIN recepcion_temp_detalle d ON d.id_documento = t.id_documento
      LEFT JOIN recepcion_homologaciones h ON h.id_cliente_ws = t.id_cliente_ws AND h.nom_localizacion = t.nom_localizacion
                                           AND h.identificacion_proveedor = t.identificacion_proveedor
                                           AND h.codigo_producto_proveedor = d.codigo_producto_proveedor
     WHERE t.id_cliente_ws = p_id_cliente_ws AND t.id_documento = p_id_documento AND FIND_IN_SET(t.tipo_documento, p_tipos) > 0
     ORDER BY d.linea;
END $$

DROP PROCEDURE IF EXISTS SelectProductosFacturaTempRecepcionCorreo $$
CREATE PROCEDURE SelectProductosFacturaTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_nro_factura INT)
BEGIN
    CALL recepcion_temporal_lineas(p_id_cliente_ws, '01,04', p_nro_factura);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNCTempRecepcionCorreo $$
CREATE PROCEDURE SelectProductosNCTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL recepcion_temporal_lineas(p_id_cliente_ws, '03', p_num_documento);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNDTempRecepcionCorreo $$
CREATE PROCEDURE SelectProductosNDTempRecepcionCorreo(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL recepcion_temporal_lineas(p_id_cliente_ws, '02', p_num_documento);
END $$

-- The totals of a received document as its supplier stated them.
DROP PROCEDURE IF EXISTS recepcion_temporal_totales $$
CREATE PROCEDURE recepcion_temporal_totales(IN p_id_cliente_ws INT, IN p_tipos VARCHAR(10), IN p_id_documento INT)
BEGIN
    SELECT ROUND(t.total_venta, 2) AS SUBTOTAL, ROUND(t.total_descuentos, 2) AS MONDESCUENTO,
           ROUND(t.total_venta_neta, 2) AS SUBTOTALDESC, ROUND(t.total_impuesto, 2) AS MONIMPUESTO,
           ROUND(t.total_otros_cargos, 2) AS OTROSCARGOS, ROUND(t.total_comprobante, 2) AS TOTALFINAL
      FROM (SELECT 1 AS uno) u
      LEFT JOIN recepcion_temp_documentos t ON t.id_cliente_ws = p_id_cliente_ws AND t.id_documento = p_id_documento
                                          AND FIND_IN_SET(t.tipo_documento, p_tipos) > 0;
END $$

DROP PROCEDURE IF EXISTS SelectFacturaTempRecepcionCorreototales $$
CREATE PROCEDURE SelectFacturaTempRecepcionCorreototales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_nro_factura INT)
BEGIN
    CALL recepcion_temporal_totales(p_id_cliente_ws, '01,04', p_nro_factura);
END $$

DROP PROCEDURE IF EXISTS SelectNCTemporalTotales $$
CREATE PROCEDURE SelectNCTemporalTotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_factura INT)
BEGIN
    CALL recepcion_temporal_totales(p_id_cliente_ws, '03', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNDTemporalTotales $$
CREATE PROCEDURE SelectNDTemporalTotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_factura INT)
BEGIN
    CALL recepcion_temporal_totales(p_id_cliente_ws, '02', p_id_documento);
END $$

-- Marks a received document as converted into the internal document (flag S), once: msg EXITO,
-- or the reason it could not.
DROP PROCEDURE IF EXISTS recepcion_temporal_convertido $$
CREATE PROCEDURE recepcion_temporal_convertido(IN p_id_cliente_ws INT, IN p_tipos VARCHAR(10), IN p_id_documento INT,
    IN p_id_documento_interno INT, IN p_isguardado VARCHAR(1), IN p_usuario VARCHAR(50))
BEGIN
    IF IFNULL(p_id_documento_interno, 0) <= 0 THEN
        SELECT 'No se indicó el documento interno creado.' AS msg;
    ELSEIF IFNULL(p_isguardado, '') <> 'S' THEN
        SELECT 'El documento interno no está guardado.' AS msg;
    ELSE
        UPDATE recepcion_temp_documentos
           SET estado = 'S', id_documento_interno = p_id_documento_interno, usuario_procesa = IFNULL(p_usuario, ''), fecha_procesa = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_documento = p_id_documento AND FIND_IN_SET(tipo_documento, p_tipos) > 0
           AND estado = 'P';
        IF ROW_COUNT() > 0 THEN
            SELECT 'EXITO' AS msg;
        ELSE
            SELECT 'El documento recibido no existe o ya fue procesado.' AS msg;
        END IF;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoFacturasTemporalesRecepcion $$
CREATE PROCEDURE ProcesoFacturasTemporalesRecepcion(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_consecutivoMH VARCHAR(60),
    IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(10), IN p_documentoXML LONGTEXT,
    IN p_id_documento_interno INT, IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300),
    IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(500), IN p_isguardado VARCHAR(1), IN p_codigo_actividad VARCHAR(10),
    IN p_esGasto VARCHAR(1), IN p_fecha_emision VARCHAR(40), IN p_t1 DECIMAL(18,5), IN p_t2 DECIMAL(18,5), IN p_t3 DECIMAL(18,5),
    IN p_t4 DECIMAL(18,5), IN p_t5 DECIMAL(18,5), IN p_t6 DECIMAL(18,5), IN p_t7 DECIMAL(18,5), IN p_t8 DECIMAL(18,5),
    IN p_t9 DECIMAL(18,5), IN p_t10 DECIMAL(18,5), IN p_t11 DECIMAL(18,5), IN p_t12 DECIMAL(18,5), IN p_t13 DECIMAL(18,5),
    IN p_t14 DECIMAL(18,5), IN p_t15 DECIMAL(18,5), IN p_t16 DECIMAL(18,5), IN p_t17 DECIMAL(18,5),
    IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL recepcion_temporal_convertido(p_id_cliente_ws, '01,04', p_id_facturaPV, p_id_documento_interno, p_isguardado, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoNCTemporalesRecepcion $$
CREATE PROCEDURE ProcesoNCTemporalesRecepcion(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_DocumentoPV INT,
    IN p_id_documento_interno INT, IN p_consecutivoMH VARCHAR(60), IN p_documento_xml LONGTEXT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(10), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100),
    IN p_cliente VARCHAR(300), IN p_nom_formaPago VARCHAR(100), IN p_id_codigo_referencia VARCHAR(5), IN p_numero_referencia VARCHAR(60),
    IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(500), IN p_motivo_nc VARCHAR(5), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL recepcion_temporal_convertido(p_id_cliente_ws, '03', p_id_DocumentoPV, p_id_documento_interno, p_isguardado, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoNDTemporalesRecepcion $$
CREATE PROCEDURE ProcesoNDTemporalesRecepcion(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_DocumentoPV INT,
    IN p_id_documento_interno INT, IN p_consecutivoMH VARCHAR(60), IN p_documento_xml LONGTEXT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(10), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100),
    IN p_cliente VARCHAR(300), IN p_nom_formaPago VARCHAR(100), IN p_id_codigo_referencia VARCHAR(5), IN p_numero_referencia VARCHAR(60),
    IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(500), IN p_motivo_nd VARCHAR(5), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL recepcion_temporal_convertido(p_id_cliente_ws, '02', p_id_DocumentoPV, p_id_documento_interno, p_isguardado, p_usuario);
END $$

-- The reception report: the company's confirmations of suppliers' documents with the tax
-- authority's verdict. The filtered form takes a state letter (A, R, P; anything else: all), a
-- range of confirmation dates (en-US short dates) and part of the issuer's name or number.
DROP PROCEDURE IF EXISTS SelectDocumentosRecepcionadosFiltros $$
CREATE PROCEDURE SelectDocumentosRecepcionadosFiltros(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5), IN p_fecha_ini VARCHAR(40),
    IN p_fecha_fin VARCHAR(40), IN p_emisor VARCHAR(300))
BEGIN
    DECLARE v_estado VARCHAR(1) DEFAULT UPPER(LEFT(IFNULL(p_estado, ''), 1));
    DECLARE v_ini DATE DEFAULT fecha_corta_mdy(p_fecha_ini);
    DECLARE v_fin DATE DEFAULT fecha_corta_mdy(p_fecha_fin);
    DECLARE v_emisor VARCHAR(300) DEFAULT TRIM(IFNULL(p_emisor, ''));
    SELECT r.id_recepcion AS `N° Recepción`, r.clave AS Clave, r.consecutivo_receptor AS `Consecutivo Receptor`,
           CASE r.tipo_documento WHEN '01' THEN 'Factura' WHEN '02' THEN 'Nota Débito' WHEN '03' THEN 'Nota Crédito'
                WHEN '04' THEN 'Tiquete' WHEN '08' THEN 'Factura Compra' ELSE r.tipo_documento END AS `Tipo Documento`,
           CASE r.tipo_mensaje WHEN '1' THEN 'Aceptado' WHEN '2' THEN 'Aceptado Parcialmente' ELSE 'Rechazado' END AS Mensaje,
           r.nombre_emisor AS Emisor, r.identificacion_emisor AS `Identificación Emisor`, r.fecha_documento AS `Fecha Documento`,
           DATE_FORMAT(r.fecha_registro, '%Y-%m-%d %H:%i:%s') AS `Fecha Confirmación`, r.codigo_moneda AS Moneda,
           ROUND(r.monto_impuesto, 2) AS Impuesto, ROUND(r.total_comprobante, 2) AS Total, IF(r.es_gasto = 1, 'SI', 'NO') AS Gasto,
           CASE r.estado_hacienda WHEN 'A' THEN 'Aceptado' WHEN 'R' THEN 'Rechazado' ELSE 'Procesando' END AS `Estado Hacienda`,
           r.detalle_hacienda AS `Detalle Hacienda`, r.usuario AS Usuario
      FROM recepcion_documentos r
     WHERE r.id_cliente_ws = p_id_cliente_ws
       AND (v_estado NOT IN ('A', 'R', 'P') OR r.estado_hacienda = v_estado)
       AND (v_ini IS NULL OR r.fecha_registro >= v_ini)
       AND (v_fin IS NULL OR r.fecha_registro < DATE_ADD(v_fin, INTERVAL 1 DAY))
       AND (v_emisor = '' OR r.nombre_emisor LIKE CONCAT('%', v_emisor, '%') OR r.identificacion_emisor LIKE CONCAT('%', v_emisor, '%'))
     ORDER BY r.fecha_registro DESC, r.id_recepcion DESC;
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosRecepcionados $$
CREATE PROCEDURE SelectDocumentosRecepcionados(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectDocumentosRecepcionadosFiltros(p_id_cliente_ws, '', NULL, NULL, NULL);
END $$

DELIMITER ;
