-- Stand-in for the remote service FentabexToolsService, area A18 (electronic documents with the
-- tax authority). The real server sends every electronic document (invoices, tickets, credit and
-- debit notes, purchase invoices, reception messages) to the tax authority (Ministerio de
-- Hacienda) and later asks it for its verdict. Here the stand-in plays the tax authority: what the
-- program sends is kept in hacienda_documentos, and the verdict is worked out from the stored XML
-- (key, consecutive, issuer, totals). It reaches no outside host. E-mails the real server sends
-- with a document are kept in A02's correos_enviados, their attachments in correos_adjuntos.
-- Loaded by FentabexWS at start after 00_inicio.sql; idempotent.
USE fentabexws;

-- Every document the tax authority received. id_tipo_documento: 01 factura, 02 nota de debito,
-- 03 nota de credito, 04 tiquete, 05/06/07 mensaje receptor (aceptado/parcial/rechazado),
-- 08 factura de compra. estado: PENDIENTE (received, not yet judged), ACEPTADO, RECHAZADO.
-- A reception message keeps the key of the document it answers, so (clave, num_consecutivo)
-- identifies a row.
CREATE TABLE IF NOT EXISTS hacienda_documentos (
    id_envio INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_documentoPV INT NOT NULL,
    id_tipo_documento VARCHAR(2) NOT NULL,
    clave VARCHAR(50) NOT NULL,
    num_consecutivo VARCHAR(20) NOT NULL,
    xml_documento MEDIUMTEXT NOT NULL,
    xml_respuesta_hacienda MEDIUMTEXT NULL,
    estado VARCHAR(20) NOT NULL DEFAULT 'PENDIENTE',
    detalle_respuesta VARCHAR(1000) NOT NULL DEFAULT '',
    correos VARCHAR(1000) NOT NULL DEFAULT '',
    nombre_receptor VARCHAR(300) NOT NULL DEFAULT '',
    cantidad_envio INT NOT NULL DEFAULT 1,
    -- The "selected" box of the screens' grids (a TINYINT(1) column reaches them as Boolean).
    marcado TINYINT(1) NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_envio DATETIME NOT NULL,
    fecha_respuesta DATETIME NULL,
    UNIQUE KEY uq_hacienda_documentos (id_cliente_ws, clave, num_consecutivo)
);

-- Files attached to an e-mail of correos_enviados (the document's XML and the authority's answer).
CREATE TABLE IF NOT EXISTS correos_adjuntos (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_correo INT NOT NULL,
    nombre VARCHAR(200) NOT NULL,
    contenido MEDIUMTEXT NOT NULL,
    KEY ix_correos_adjuntos (id_correo)
);

DELIMITER $$

-- A date typed on the program's screens: en-US short date (M/d/yyyy, as ToShortDateString gives
-- after the login sets en-US) or ISO yyyy-mm-dd. NULL for anything else.
DROP FUNCTION IF EXISTS fecha_corta_mdy $$
CREATE FUNCTION fecha_corta_mdy(p_texto VARCHAR(40)) RETURNS DATE DETERMINISTIC
BEGIN
    DECLARE v_texto VARCHAR(40) DEFAULT TRIM(SUBSTRING_INDEX(IFNULL(p_texto, ''), ' ', 1));
    IF v_texto REGEXP '^[0-9]{4}-[0-9]{1,2}-[0-9]{1,2}$' THEN
        RETURN STR_TO_DATE(v_texto, '%Y-%m-%d');
    ELSEIF v_texto REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}$' THEN
        RETURN STR_TO_DATE(v_texto, '%m/%d/%Y');
    END IF;
    RETURN NULL;
END $$

-- The tax authority receives a document: it is kept as PENDIENTE. Sending again a key it
-- rejected replaces the XML and judges it anew; a key it accepted stays as it was. Send
-- operations of the other areas call this. p_estado returns the state after receiving.
DROP PROCEDURE IF EXISTS hacienda_recibir $$
CREATE PROCEDURE hacienda_recibir(IN p_id_cliente_ws INT, IN p_id_documento INT, IN p_tipo VARCHAR(2),
    IN p_clave VARCHAR(50), IN p_consecutivo VARCHAR(20), IN p_xml MEDIUMTEXT, IN p_correos VARCHAR(1000),
    IN p_nombre_receptor VARCHAR(300), IN p_usuario VARCHAR(50), OUT p_estado VARCHAR(20))
BEGIN
    DECLARE v_estado VARCHAR(20);
    SELECT estado INTO v_estado FROM hacienda_documentos
     WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave AND num_consecutivo = p_consecutivo;
    IF v_estado IS NULL THEN
        INSERT INTO hacienda_documentos (id_cliente_ws, id_documentoPV, id_tipo_documento, clave, num_consecutivo,
                                         xml_documento, correos, nombre_receptor, usuario, fecha_envio)
        VALUES (p_id_cliente_ws, p_id_documento, p_tipo, p_clave, p_consecutivo, IFNULL(p_xml, ''),
                IFNULL(p_correos, ''), IFNULL(p_nombre_receptor, ''), IFNULL(p_usuario, ''), NOW());
        SET p_estado = 'PENDIENTE';
    ELSEIF v_estado = 'RECHAZADO' THEN
        UPDATE hacienda_documentos
           SET xml_documento = IFNULL(p_xml, ''), estado = 'PENDIENTE', xml_respuesta_hacienda = NULL,
               detalle_respuesta = '', cantidad_envio = cantidad_envio + 1, fecha_envio = NOW(), fecha_respuesta = NULL,
               usuario = IFNULL(p_usuario, '')
         WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave AND num_consecutivo = p_consecutivo;
        SET p_estado = 'PENDIENTE';
    ELSE
        SET p_estado = v_estado;
    END IF;
END $$

-- The tax authority judges a PENDIENTE document from what it received and writes its answer
-- (a MensajeHacienda XML). A document already judged keeps its verdict. The rules:
--   * the key has 50 digits and its consecutive part (digits 22-41) is the document's consecutive;
--   * the consecutive's type (its digits 9-10) is the document's type;
--   * a document (not a reception message) carries its key in <Clave>, its issuer in
--     <Emisor><Identificacion><Numero> equal to the key's digits 10-21, and
--     TotalComprobante = TotalVentaNeta + TotalImpuesto + TotalOtrosCargos;
--   * a reception message names in <NumeroCedulaEmisor> the issuer of the key it answers, and a key
--     can be confirmed only once.
-- p_estado returns ACEPTADO, RECHAZADO, or NO ENCONTRADO for a key it never received.
DROP PROCEDURE IF EXISTS hacienda_consultar $$
CREATE PROCEDURE hacienda_consultar(IN p_id_cliente_ws INT, IN p_clave VARCHAR(50), IN p_consecutivo VARCHAR(20),
    OUT p_estado VARCHAR(20), OUT p_detalle VARCHAR(1000))
BEGIN
    DECLARE v_id INT;
    DECLARE v_tipo VARCHAR(2);
    DECLARE v_consecutivo VARCHAR(20);
    DECLARE v_xml MEDIUMTEXT;
    DECLARE v_estado VARCHAR(20);
    DECLARE v_detalle VARCHAR(1000) DEFAULT '';
    DECLARE v_emisor VARCHAR(20);
    DECLARE v_receptor VARCHAR(20);
    DECLARE v_total DECIMAL(18,5);
    DECLARE v_neta DECIMAL(18,5);
    DECLARE v_impuesto DECIMAL(18,5);
    DECLARE v_otros DECIMAL(18,5);

    SELECT id_envio, id_tipo_documento, num_consecutivo, xml_documento, estado, detalle_respuesta
      INTO v_id, v_tipo, v_consecutivo, v_xml, v_estado, v_detalle
      FROM hacienda_documentos
     WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave
       AND (IFNULL(p_consecutivo, '') = '' OR num_consecutivo = p_consecutivo)
     ORDER BY fecha_envio DESC, id_envio DESC LIMIT 1;

    IF v_id IS NULL THEN
        SET p_estado = 'NO ENCONTRADO';
        SET p_detalle = CONCAT('La clave ', IFNULL(p_clave, ''), ' no ha sido recibida por Hacienda.');
    ELSEIF v_estado <> 'PENDIENTE' THEN
        SET p_estado = v_estado;
        SET p_detalle = v_detalle;
    ELSE
        SET v_detalle = '';
        IF p_clave NOT REGEXP '^[0-9]{50}$' THEN
            SET v_detalle = 'La clave debe tener 50 dígitos.';
        ELSEIF v_consecutivo NOT REGEXP '^[0-9]{20}$' OR SUBSTRING(p_clave, 22, 20) <> v_consecutivo AND v_tipo NOT IN ('05', '06', '07') THEN
            SET v_detalle = 'El consecutivo no corresponde al de la clave.';
        ELSEIF SUBSTRING(v_consecutivo, 9, 2) <> v_tipo THEN
            SET v_detalle = 'El tipo de documento del consecutivo no corresponde al documento.';
        ELSEIF v_tipo IN ('05', '06', '07') THEN
            SET v_emisor = TRIM(ExtractValue(v_xml, '//NumeroCedulaEmisor'));
            IF v_emisor = '' OR LPAD(v_emisor, 12, '0') <> SUBSTRING(p_clave, 10, 12) THEN
                SET v_detalle = 'La cédula del emisor no corresponde a la de la clave del comprobante.';
            ELSEIF EXISTS (SELECT 1 FROM hacienda_documentos
                            WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave AND id_envio <> v_id
                              AND id_tipo_documento IN ('05', '06', '07') AND estado = 'ACEPTADO') THEN
                SET v_detalle = 'El comprobante ya fue confirmado por el receptor.';
            END IF;
        ELSE
            SET v_emisor = TRIM(ExtractValue(v_xml, '//Emisor/Identificacion/Numero'));
            SET v_total = NULLIF(TRIM(ExtractValue(v_xml, '//ResumenFactura/TotalComprobante')), '');
            SET v_neta = IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//ResumenFactura/TotalVentaNeta')), ''), 0);
            SET v_impuesto = IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//ResumenFactura/TotalImpuesto')), ''), 0);
            SET v_otros = IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//ResumenFactura/TotalOtrosCargos')), ''), 0);
            IF TRIM(ExtractValue(v_xml, '/*/Clave')) <> p_clave THEN
                SET v_detalle = 'La clave del comprobante no corresponde a la clave enviada.';
            ELSEIF v_emisor = '' OR LPAD(v_emisor, 12, '0') <> SUBSTRING(p_clave, 10, 12) THEN
                SET v_detalle = 'La identificación del emisor no corresponde a la de la clave.';
            ELSEIF v_total IS NULL THEN
                SET v_detalle = 'El comprobante no indica el TotalComprobante.';
            ELSEIF ABS(v_total - (v_neta + v_impuesto + v_otros)) > 1 THEN
                SET v_detalle = CONCAT('El TotalComprobante (', v_total, ') no es la suma de TotalVentaNeta, TotalImpuesto y TotalOtrosCargos (',
                                       v_neta + v_impuesto + v_otros, ').');
            END IF;
        END IF;

        IF v_detalle = '' THEN
            SET v_estado = 'ACEPTADO';
            SET v_detalle = 'Este comprobante fue aceptado en el ambiente de pruebas.';
        ELSE
            SET v_estado = 'RECHAZADO';
        END IF;
        SET v_receptor = TRIM(ExtractValue(v_xml, '//Receptor/Identificacion/Numero'));
        IF v_tipo IN ('05', '06', '07') THEN
            SET v_emisor = TRIM(ExtractValue(v_xml, '//NumeroCedulaEmisor'));
            SET v_receptor = TRIM(ExtractValue(v_xml, '//NumeroCedulaReceptor'));
        END IF;
        UPDATE hacienda_documentos
           SET estado = v_estado, detalle_respuesta = v_detalle, fecha_respuesta = NOW(),
               xml_respuesta_hacienda = CONCAT('<?xml version="1.0" encoding="utf-8"?><MensajeHacienda>',
                   '<Clave>', p_clave, '</Clave>',
                   '<NombreEmisor></NombreEmisor>',
                   '<NumeroCedulaEmisor>', IFNULL(v_emisor, ''), '</NumeroCedulaEmisor>',
                   '<NumeroCedulaReceptor>', IFNULL(v_receptor, ''), '</NumeroCedulaReceptor>',
                   '<Mensaje>', IF(v_estado = 'ACEPTADO', '1', '3'), '</Mensaje>',
                   '<DetalleMensaje>', v_detalle, '</DetalleMensaje>',
                   '<MontoTotalImpuesto>', IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//TotalImpuesto')), ''),
                                                  IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//MontoTotalImpuesto')), ''), '0')), '</MontoTotalImpuesto>',
                   '<TotalFactura>', IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//TotalComprobante')), ''),
                                            IFNULL(NULLIF(TRIM(ExtractValue(v_xml, '//TotalFactura')), ''), '0')), '</TotalFactura>',
                   '</MensajeHacienda>')
         WHERE id_envio = v_id;
        SET p_estado = v_estado;
        SET p_detalle = v_detalle;
    END IF;
END $$

-- Consult the state of a sent document (the screens' "Actualizar"): the tax authority judges it if
-- it had not yet, and the state is answered.
DROP PROCEDURE IF EXISTS ConsultarEstadoDocumentoHacienda $$
CREATE PROCEDURE ConsultarEstadoDocumentoHacienda(IN p_id_documento VARCHAR(20), IN p_tipo_documento VARCHAR(2),
    IN p_clave VARCHAR(50), IN p_consecutivo VARCHAR(20), IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50),
    IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_detalle VARCHAR(1000);
    DECLARE v_clave VARCHAR(50) DEFAULT IFNULL(p_clave, '');
    IF v_clave = '' THEN
        SELECT clave INTO v_clave FROM hacienda_documentos
         WHERE id_cliente_ws = p_id_cliente_ws AND id_documentoPV = p_id_documento AND id_tipo_documento = p_tipo_documento
         ORDER BY fecha_envio DESC LIMIT 1;
    END IF;
    CALL hacienda_consultar(p_id_cliente_ws, v_clave, p_consecutivo, v_estado, v_detalle);
    SELECT v_estado AS estado, v_detalle AS detalle;
END $$

-- Consult the state of a reception message (the confirmation of a supplier's document) by the
-- supplier document's key; the reception record takes the verdict.
DROP PROCEDURE IF EXISTS ConsultarEstadoDocumentoHaciendaRecepcion $$
CREATE PROCEDURE ConsultarEstadoDocumentoHaciendaRecepcion(IN p_clave VARCHAR(50), IN p_id_cliente_ws INT,
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_detalle VARCHAR(1000);
    DECLARE v_consecutivo VARCHAR(20);
    SELECT num_consecutivo INTO v_consecutivo FROM hacienda_documentos
     WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave AND id_tipo_documento IN ('05', '06', '07')
     ORDER BY fecha_envio DESC, id_envio DESC LIMIT 1;
    CALL hacienda_consultar(p_id_cliente_ws, p_clave, IFNULL(v_consecutivo, 'X'), v_estado, v_detalle);
    IF v_consecutivo IS NOT NULL THEN
        UPDATE recepcion_documentos
           SET estado_hacienda = LEFT(v_estado, 1), detalle_hacienda = v_detalle
         WHERE id_cliente_ws = p_id_cliente_ws AND clave = p_clave AND consecutivo_receptor = v_consecutivo;
    END IF;
    SELECT v_estado AS estado, v_detalle AS detalle;
END $$

-- The state letter the screens send (P, A, R) as the stored state.
DROP FUNCTION IF EXISTS hacienda_estado_de_letra $$
CREATE FUNCTION hacienda_estado_de_letra(p_letra VARCHAR(5)) RETURNS VARCHAR(20) DETERMINISTIC
BEGIN
    RETURN CASE UPPER(LEFT(IFNULL(p_letra, ''), 1))
        WHEN 'P' THEN 'PENDIENTE' WHEN 'A' THEN 'ACEPTADO' WHEN 'R' THEN 'RECHAZADO' ELSE '' END;
END $$

-- The documents the company sent, in one state, filtered by send date (en-US short dates, either
-- may be empty), document number and part of the key. Five tables in the order the screens bind
-- them: 0 tickets, 1 invoices, 2 credit notes, 3 purchase invoices, 4 debit notes.
DROP PROCEDURE IF EXISTS hacienda_documentos_por_estado $$
CREATE PROCEDURE hacienda_documentos_por_estado(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(50))
BEGIN
    DECLARE v_estado VARCHAR(20) DEFAULT hacienda_estado_de_letra(p_estado);
    DECLARE v_ini DATE DEFAULT fecha_corta_mdy(p_fecha_ini);
    DECLARE v_fin DATE DEFAULT fecha_corta_mdy(p_fecha_fin);
    DECLARE v_documento VARCHAR(50) DEFAULT TRIM(IFNULL(p_documento, ''));
    DECLARE v_clave VARCHAR(50) DEFAULT TRIM(IFNULL(p_clave, ''));
    DECLARE v_i INT DEFAULT 0;
    DECLARE v_tipo VARCHAR(2);
    WHILE v_i < 5 DO
        SET v_tipo = ELT(v_i + 1, '04', '01', '03', '08', '02');
        SELECT h.marcado AS IsChecked, h.id_documentoPV, h.clave, h.num_consecutivo,
               DATE_FORMAT(h.fecha_envio, '%Y-%m-%d %H:%i:%s') AS fecha_envio,
               DATE_FORMAT(DATE_ADD(h.fecha_envio, INTERVAL TIMESTAMPDIFF(SECOND, NOW(), UTC_TIMESTAMP()) SECOND), '%Y-%m-%dT%H:%i:%sZ') AS fecha_utc,
               h.xml_documento, IFNULL(h.xml_respuesta_hacienda, '') AS xml_respuesta_hacienda,
               h.estado, h.detalle_respuesta
          FROM hacienda_documentos h
         WHERE h.id_cliente_ws = p_id_cliente_ws AND h.id_tipo_documento = v_tipo AND h.estado = v_estado
           AND (v_ini IS NULL OR h.fecha_envio >= v_ini)
           AND (v_fin IS NULL OR h.fecha_envio < DATE_ADD(v_fin, INTERVAL 1 DAY))
           AND (v_documento = '' OR CAST(h.id_documentoPV AS CHAR) = v_documento OR h.num_consecutivo LIKE CONCAT('%', v_documento))
           AND (v_clave = '' OR h.clave LIKE CONCAT('%', v_clave, '%'))
         ORDER BY h.fecha_envio DESC, h.id_envio DESC;
        SET v_i = v_i + 1;
    END WHILE;
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosEnviadosHacienda $$
CREATE PROCEDURE SelectDocumentosEnviadosHacienda(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5))
BEGIN
    CALL hacienda_documentos_por_estado(p_id_cliente_ws, p_estado, NULL, NULL, NULL, NULL);
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosEnviadosHaciendaFiltros $$
CREATE PROCEDURE SelectDocumentosEnviadosHaciendaFiltros(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(50))
BEGIN
    CALL hacienda_documentos_por_estado(p_id_cliente_ws, p_estado, p_fecha_ini, p_fecha_fin, p_documento, p_clave);
END $$

-- Every send to the tax authority of the company (a NULL company: of every company), the most
-- recent first; a document number or part of a key narrows the list.
DROP PROCEDURE IF EXISTS SelectDocumentosEnviadosFiltros $$
CREATE PROCEDURE SelectDocumentosEnviadosFiltros(IN p_id_cliente_ws INT, IN p_documento VARCHAR(50))
BEGIN
    DECLARE v_documento VARCHAR(50) DEFAULT TRIM(IFNULL(p_documento, ''));
    SELECT h.id_documentoPV,
           CASE h.id_tipo_documento WHEN '01' THEN 'Factura Electrónica' WHEN '02' THEN 'Nota Débito Electrónica'
                WHEN '03' THEN 'Nota Crédito Electrónica' WHEN '04' THEN 'Tiquete Electrónico'
                WHEN '05' THEN 'Aceptación Comprobante' WHEN '06' THEN 'Aceptación Parcial Comprobante'
                WHEN '07' THEN 'Rechazo Comprobante' WHEN '08' THEN 'Factura Electrónica Compra'
                ELSE h.id_tipo_documento END AS tipo_documento,
           h.clave, h.estado, DATE_FORMAT(h.fecha_envio, '%Y-%m-%d %H:%i:%s') AS fecha_envio,
           h.cantidad_envio, h.xml_documento AS xml_enviado
      FROM hacienda_documentos h
     WHERE (p_id_cliente_ws IS NULL OR h.id_cliente_ws = p_id_cliente_ws)
       AND (v_documento = '' OR CAST(h.id_documentoPV AS CHAR) = v_documento OR h.clave LIKE CONCAT('%', v_documento, '%')
            OR h.num_consecutivo LIKE CONCAT('%', v_documento))
     ORDER BY h.fecha_envio DESC, h.id_envio DESC;
END $$

-- Reception messages the company sent (confirmations of suppliers' documents), in one state.
DROP PROCEDURE IF EXISTS SelectDocumentosRecepcionPendientesFiltros $$
CREATE PROCEDURE SelectDocumentosRecepcionPendientesFiltros(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5),
    IN p_fecha_ini VARCHAR(40), IN p_fecha_fin VARCHAR(40), IN p_documento VARCHAR(50), IN p_clave VARCHAR(50))
BEGIN
    DECLARE v_estado VARCHAR(20) DEFAULT hacienda_estado_de_letra(p_estado);
    DECLARE v_ini DATE DEFAULT fecha_corta_mdy(p_fecha_ini);
    DECLARE v_fin DATE DEFAULT fecha_corta_mdy(p_fecha_fin);
    DECLARE v_documento VARCHAR(50) DEFAULT TRIM(IFNULL(p_documento, ''));
    DECLARE v_clave VARCHAR(50) DEFAULT TRIM(IFNULL(p_clave, ''));
    SELECT h.marcado AS IsChecked, h.id_envio AS `Id envio`, h.clave, h.num_consecutivo,
           DATE_FORMAT(h.fecha_envio, '%Y-%m-%d %H:%i:%s') AS fecha_envio,
           DATE_FORMAT(DATE_ADD(h.fecha_envio, INTERVAL TIMESTAMPDIFF(SECOND, NOW(), UTC_TIMESTAMP()) SECOND), '%Y-%m-%dT%H:%i:%sZ') AS fecha_utc,
           h.estado, h.detalle_respuesta
      FROM hacienda_documentos h
     WHERE h.id_cliente_ws = p_id_cliente_ws AND h.id_tipo_documento IN ('05', '06', '07') AND h.estado = v_estado
       AND (v_ini IS NULL OR h.fecha_envio >= v_ini)
       AND (v_fin IS NULL OR h.fecha_envio < DATE_ADD(v_fin, INTERVAL 1 DAY))
       AND (v_documento = '' OR h.num_consecutivo LIKE CONCAT('%', v_documento))
       AND (v_clave = '' OR h.clave LIKE CONCAT('%', v_clave, '%'))
     ORDER BY h.fecha_envio DESC, h.id_envio DESC;
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosRecepcionPendientes $$
CREATE PROCEDURE SelectDocumentosRecepcionPendientes(IN p_id_cliente_ws INT, IN p_estado VARCHAR(5))
BEGIN
    CALL SelectDocumentosRecepcionPendientesFiltros(p_id_cliente_ws, p_estado, NULL, NULL, NULL, NULL);
END $$

-- The tax authority's record of one document of the company, by document number (most recent
-- send first) or by key.
DROP PROCEDURE IF EXISTS SelectDocumentoHacienda $$
CREATE PROCEDURE SelectDocumentoHacienda(IN p_id_cliente_ws INT, IN p_id_documento INT)
BEGIN
    SELECT h.id_documentoPV, h.id_tipo_documento, h.clave, h.num_consecutivo, h.xml_documento,
           IFNULL(h.xml_respuesta_hacienda, '') AS xml_respuesta_hacienda, h.estado, h.detalle_respuesta,
           DATE_FORMAT(h.fecha_envio, '%Y-%m-%dT%H:%i:%s') AS fecha_envio, h.correos, h.nombre_receptor
      FROM hacienda_documentos h
     WHERE h.id_cliente_ws = p_id_cliente_ws AND h.id_documentoPV = p_id_documento
       AND h.id_tipo_documento NOT IN ('05', '06', '07')
     ORDER BY h.fecha_envio DESC, h.id_envio DESC;
END $$

DROP PROCEDURE IF EXISTS SelectDocumentoHaciendaPorClave $$
CREATE PROCEDURE SelectDocumentoHaciendaPorClave(IN p_id_cliente_ws INT, IN p_clave VARCHAR(50))
BEGIN
    SELECT h.id_documentoPV, h.id_tipo_documento, h.clave, h.num_consecutivo, h.xml_documento,
           IFNULL(h.xml_respuesta_hacienda, '') AS xml_respuesta_hacienda, h.estado, h.detalle_respuesta,
           DATE_FORMAT(h.fecha_envio, '%Y-%m-%dT%H:%i:%s') AS fecha_envio, h.correos, h.nombre_receptor
      FROM hacienda_documentos h
     WHERE h.id_cliente_ws = p_id_cliente_ws AND h.clave = p_clave AND h.id_tipo_documento NOT IN ('05', '06', '07')
     ORDER BY h.fecha_envio DESC, h.id_envio DESC;
END $$

-- The recipient of a sent document: the addresses and name it was sent with. A document the tax
-- authority never received answers one row of NULLs, which the screen lists as not sent. The
-- accepted-documents screen asks its credit notes with type 04, so 04 is looked up as 03.
DROP PROCEDURE IF EXISTS SelectCorreosDocumento $$
CREATE PROCEDURE SelectCorreosDocumento(IN p_id_cliente_ws INT, IN p_id_documento INT, IN p_tipo_documento VARCHAR(2),
    IN p_sucursal VARCHAR(10), IN p_terminal VARCHAR(10), IN p_localizacion VARCHAR(100))
BEGIN
    SELECT NULLIF(h.correos, '') AS correos_factura, h.nombre_receptor
      FROM (SELECT 1 AS uno) u
      LEFT JOIN hacienda_documentos h
        ON h.id_envio = (SELECT MAX(d.id_envio) FROM hacienda_documentos d
                          WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_documentoPV = p_id_documento
                            AND d.id_tipo_documento = CASE p_tipo_documento WHEN '04' THEN '03' ELSE p_tipo_documento END);
END $$

-- Sends a document by e-mail: the stand-in's mail server keeps the message for every address in
-- pCorreos (separated by ; or ,) with the document's XML and the tax authority's answer attached.
-- True when every address is a valid e-mail address and the message was kept; False (nothing
-- kept) otherwise.
DROP PROCEDURE IF EXISTS EnviarCorreo $$
CREATE PROCEDURE EnviarCorreo(IN p_tipo_documento VARCHAR(2), IN p_correos VARCHAR(1000), IN p_id_documento VARCHAR(20),
    IN p_xml_documento MEDIUMTEXT, IN p_xml_hacienda MEDIUMTEXT, IN p_consecutivo VARCHAR(20), IN p_fecha VARCHAR(40),
    IN p_estado VARCHAR(20), IN p_clave VARCHAR(50), IN p_emisor LONGTEXT, IN p_nombre_receptor VARCHAR(300),
    IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_lista VARCHAR(1000) DEFAULT TRIM(REPLACE(IFNULL(p_correos, ''), ',', ';'));
    DECLARE v_resto VARCHAR(1000);
    DECLARE v_correo VARCHAR(300);
    DECLARE v_validos VARCHAR(1000) DEFAULT '';
    DECLARE v_ok TINYINT DEFAULT 1;
    DECLARE v_emisor VARCHAR(300);
    DECLARE v_id_correo INT;

    SET v_resto = v_lista;
    WHILE v_resto <> '' DO
        SET v_correo = TRIM(SUBSTRING_INDEX(v_resto, ';', 1));
        SET v_resto = IF(LOCATE(';', v_resto) > 0, TRIM(SUBSTRING(v_resto, LOCATE(';', v_resto) + 1)), '');
        IF v_correo <> '' THEN
            IF v_correo REGEXP '^[^@[:space:]]+@[^@[:space:]]+\\.[^@[:space:]]+$' THEN
                SET v_validos = IF(v_validos = '', v_correo, CONCAT(v_validos, ';', v_correo));
            ELSE
                SET v_ok = 0;
            END IF;
        END IF;
    END WHILE;

    IF v_ok = 0 OR v_validos = '' OR IFNULL(p_estado, '') = 'RECHAZADO' THEN
        SELECT FALSE AS enviado;
    ELSE
        SET v_emisor = NULLIF(JSON_VALUE(IF(JSON_VALID(p_emisor), p_emisor, '[]'), '$[0].nombre'), '');
        IF v_emisor IS NULL THEN
            SELECT nombre INTO v_emisor FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
        END IF;
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, copia, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (p_id_cliente_ws, CONCAT('DOCUMENTO', IFNULL(p_tipo_documento, '')), v_validos, '',
                CONCAT('Comprobante electrónico ', IFNULL(p_consecutivo, ''), ' de ', IFNULL(v_emisor, '')),
                IFNULL(p_nombre_receptor, ''),
                CONCAT('Estimado(a) ', IFNULL(p_nombre_receptor, ''), ': adjunto el comprobante electrónico ',
                       IFNULL(p_consecutivo, ''), ' (clave ', IFNULL(p_clave, ''), ', estado ', IFNULL(p_estado, ''),
                       ', fecha ', IFNULL(p_fecha, ''), ').'),
                NOW());
        SET v_id_correo = LAST_INSERT_ID();
        INSERT INTO correos_adjuntos (id_correo, nombre, contenido)
        VALUES (v_id_correo, CONCAT(IFNULL(p_clave, p_id_documento), '.xml'), IFNULL(p_xml_documento, ''));
        IF IFNULL(p_xml_hacienda, '') <> '' THEN
            INSERT INTO correos_adjuntos (id_correo, nombre, contenido)
            VALUES (v_id_correo, CONCAT(IFNULL(p_clave, p_id_documento), '_respuesta.xml'), p_xml_hacienda);
        END IF;
        SELECT TRUE AS enviado;
    END IF;
END $$

DELIMITER ;
