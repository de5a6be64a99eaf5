-- Stand-in for the remote service FentabexToolsService, area A21 (event ticketing): the ticket
-- office contract and its web parameters (frmParametrosBoleterias: contract, logo, background,
-- colours, payment options, venues and the ticket types and seats of each venue) and the programming
-- of events (frmBoleteriaEventos: an event at a venue, its ticket types and seat settings).
-- The contracts live in eventos_contrato_fentabex (00_inicio.sql; flags 'S'/'N' there, the screens
-- send and read CheckState numbers '1'/'0'). Idempotent; loaded by FentabexWS.
USE fentabexws;

-- Venues where events take place; cod_localiza_evento is the venue's short code (up to 3 characters).
CREATE TABLE IF NOT EXISTS eventos_localidades (
    id_localidad_Evento INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    cod_localiza_evento VARCHAR(3) NOT NULL,
    nombre_lugar VARCHAR(200) NOT NULL DEFAULT '',
    detalle_lugar VARCHAR(1000) NOT NULL DEFAULT '',
    url_web_lugar VARCHAR(500) NOT NULL DEFAULT '',
    url_imagen_lugar VARCHAR(500) NOT NULL DEFAULT '',
    url_ruta_waze VARCHAR(500) NOT NULL DEFAULT '',
    url_ruta_maps VARCHAR(500) NOT NULL DEFAULT '',
    correo_lugar VARCHAR(200) NOT NULL DEFAULT '',
    telefono_lugar VARCHAR(50) NOT NULL DEFAULT '',
    persona_referencia VARCHAR(200) NOT NULL DEFAULT '',
    horario_regular VARCHAR(500) NOT NULL DEFAULT '',
    latitud_localidad_Evento VARCHAR(50) NOT NULL DEFAULT '',
    logitud_localidad_Evento VARCHAR(50) NOT NULL DEFAULT '',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    UNIQUE KEY (id_cliente_ws, cod_localiza_evento)
);

-- Ticket types of a venue (codigo_producto is the PV product the tickets are invoiced with) and,
-- when numbered, the seat block as rows x seats per row.
CREATE TABLE IF NOT EXISTS eventos_localidades_configuracion_producto (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    cod_localiza_evento VARCHAR(3) NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL DEFAULT '',
    url_imagen_detalle VARCHAR(500) NOT NULL DEFAULT '',
    cantidad_maximo DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_minima DECIMAL(18,3) NOT NULL DEFAULT 0,
    precio_sin_iva DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_promo_previo DECIMAL(18,5) NOT NULL DEFAULT 0,
    filas INT NOT NULL DEFAULT 0,
    asientos_filas INT NOT NULL DEFAULT 0,
    is_numerada VARCHAR(5) NOT NULL DEFAULT '0',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    UNIQUE KEY (id_cliente_ws, cod_localiza_evento, codigo_producto)
);

-- Seat settings of a venue's ticket type: ASIENTO_APAGADO (one seat, by row and seat, switched off
-- when valor is TRUE), ACTIVARSOLOASIENTOSPARES / ACTIVARSOLOASIENTOSIMPARES and
-- ENVIOHACIENDAHASTAFINALDELEVENTO (TRUE/FALSE; rows and seats 0).
CREATE TABLE IF NOT EXISTS eventos_localidades_configuracion (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    cod_localiza_evento VARCHAR(3) NOT NULL,
    atributo VARCHAR(100) NOT NULL,
    valor VARCHAR(100) NOT NULL DEFAULT '',
    filas INT NOT NULL DEFAULT 0,
    asientos_filas INT NOT NULL DEFAULT 0,
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    UNIQUE KEY (id_cliente_ws, codigo_producto, cod_localiza_evento, atributo, filas, asientos_filas)
);

-- Programmed events.
CREATE TABLE IF NOT EXISTS eventos_confi (
    id_evento INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    nombre VARCHAR(200) NOT NULL,
    descripcion VARCHAR(2000) NOT NULL DEFAULT '',
    fecha_inicio DATETIME NOT NULL,
    fecha_fin DATETIME NOT NULL,
    fecha_publicacion DATETIME NOT NULL,
    tiempo_comer_min INT NOT NULL DEFAULT 0,
    is_todoeldia VARCHAR(5) NOT NULL DEFAULT '0',
    is_con_repeticiones VARCHAR(5) NOT NULL DEFAULT '0',
    url_imagen_evento VARCHAR(500) NOT NULL DEFAULT '',
    cod_localiza_evento VARCHAR(3) NOT NULL,
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    KEY (id_cliente_ws, cod_localiza_evento)
);

-- Ticket types of an event (copied from its venue when the event is created, then its own).
CREATE TABLE IF NOT EXISTS eventos_confidetalle (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_evento INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL DEFAULT '',
    url_imagen_detalle VARCHAR(500) NOT NULL DEFAULT '',
    cantidad_maximo DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_minima DECIMAL(18,3) NOT NULL DEFAULT 0,
    precio_sin_iva DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_promo_previo DECIMAL(18,5) NOT NULL DEFAULT 0,
    filas INT NOT NULL DEFAULT 0,
    asientos_filas INT NOT NULL DEFAULT 0,
    is_numerada VARCHAR(5) NOT NULL DEFAULT '0',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    UNIQUE KEY (id_cliente_ws, id_evento, codigo_producto)
);

-- Seat settings of an event's ticket type (same attributes as the venue's).
CREATE TABLE IF NOT EXISTS eventos_tablaconfig_parametro_valor (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    id_evento INT NOT NULL,
    atributo VARCHAR(100) NOT NULL,
    valor VARCHAR(100) NOT NULL DEFAULT '',
    filas INT NOT NULL DEFAULT 0,
    asientos_filas INT NOT NULL DEFAULT 0,
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_modificacion DATETIME NULL,
    UNIQUE KEY (id_cliente_ws, codigo_producto, id_evento, atributo, filas, asientos_filas)
);

DELIMITER $$

-- Price with IVA of a ticket: the VAT configured for its product code (a07_ventas.sql), none when
-- the code has no VAT row.
DROP FUNCTION IF EXISTS ev_precio_con_iva $$
CREATE FUNCTION ev_precio_con_iva(p_id_cliente_ws INT, p_codigo_producto VARCHAR(50), p_precio DECIMAL(18,5)) RETURNS DECIMAL(18,2)
READS SQL DATA
BEGIN
    DECLARE v_tarifa DECIMAL(9,3);
    SELECT ti.porcentaje INTO v_tarifa
      FROM productos_pv_impuestos i JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
     WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo_producto AND i.id_impuesto = '01' AND i.activo = 'S'
     LIMIT 1;
    RETURN ROUND(p_precio * (1 + IFNULL(v_tarifa, 0) / 100), 2);
END $$

-- A date as the events screen sends it: its picker text "dd/MM/yyyy hh:mm" plus " AM" or " PM".
DROP FUNCTION IF EXISTS ev_fecha $$
CREATE FUNCTION ev_fecha(p_texto VARCHAR(50)) RETURNS DATETIME
DETERMINISTIC
BEGIN
    RETURN STR_TO_DATE(TRIM(p_texto), '%d/%m/%Y %h:%i %p');
END $$

-- ---------------------------------------------------------------------------------------------
-- Ticket office contract.
-- ---------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS ProcesoEventosContratoFentabex $$
CREATE PROCEDURE ProcesoEventosContratoFentabex(IN p_id_cliente_ws INT, IN p_nombre_boleteria VARCHAR(200),
    IN p_nom_localizacion VARCHAR(100), IN p_descripcion VARCHAR(1000), IN p_gancia_fija_X_venta DECIMAL(18,5),
    IN p_gancia_percentual_X_venta DECIMAL(18,5), IN p_percentual_aumento_anual_X_venta DECIMAL(18,5), IN p_id_moneda VARCHAR(5),
    IN p_correos_notificacciones_importantes VARCHAR(1000), IN p_url_logo VARCHAR(500), IN p_url_imagen_background VARCHAR(500),
    IN p_color_primario VARCHAR(20), IN p_color_secundario VARCHAR(20), IN p_url_facebook_cliente VARCHAR(500),
    IN p_url_Instagram_cliente VARCHAR(500), IN p_url_linkedin_cliente VARCHAR(500), IN p_url_youtube_cliente VARCHAR(500),
    IN p_url_whatsapp_cliente VARCHAR(500), IN p_url_condiciones_generales_cliente VARCHAR(500), IN p_act_efectivo VARCHAR(5),
    IN p_act_transferencia VARCHAR(5), IN p_act_tarjeta VARCHAR(5), IN p_tiempo_elimado_ordenes_en_horas INT,
    IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF IFNULL(TRIM(p_nombre_boleteria), '') = '' THEN
        SELECT 'Debe indicar el nombre de la boletería.' AS msg;
    ELSEIF IFNULL(p_id_moneda, '-') = '-' THEN
        SELECT 'Debe indicar la moneda de la boletería.' AS msg;
    ELSEIF IFNULL(p_gancia_percentual_X_venta, 0) < 0 OR IFNULL(p_gancia_percentual_X_venta, 0) > 100 THEN
        SELECT 'El porcentaje de ganancia por venta debe estar entre 0 y 100.' AS msg;
    ELSE
        INSERT INTO eventos_contrato_fentabex (id_cliente_ws, nombre_boleteria, nom_localizacion, descripcion, gancia_fija_X_venta,
            gancia_percentual_X_venta, percentual_aumento_anual_X_venta, id_moneda, correos_notificacciones_importantes, url_logo,
            url_imagen_background, color_primario, color_secundario, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente,
            url_youtube_cliente, url_whatsapp_cliente, url_condiciones_generales_cliente, act_efectivo, act_transferencia, act_tarjeta,
            tiempo_elimado_ordenes_en_horas, activo)
        VALUES (p_id_cliente_ws, TRIM(p_nombre_boleteria), IFNULL(p_nom_localizacion, ''), IFNULL(p_descripcion, ''),
            IFNULL(p_gancia_fija_X_venta, 0), IFNULL(p_gancia_percentual_X_venta, 0), IFNULL(p_percentual_aumento_anual_X_venta, 0),
            p_id_moneda, IFNULL(p_correos_notificacciones_importantes, ''), IFNULL(p_url_logo, ''), IFNULL(p_url_imagen_background, ''),
            IFNULL(p_color_primario, ''), IFNULL(p_color_secundario, ''), IFNULL(p_url_facebook_cliente, ''),
            IFNULL(p_url_Instagram_cliente, ''), IFNULL(p_url_linkedin_cliente, ''), IFNULL(p_url_youtube_cliente, ''),
            IFNULL(p_url_whatsapp_cliente, ''), IFNULL(p_url_condiciones_generales_cliente, ''),
            IF(p_act_efectivo = '1', 'S', 'N'), IF(p_act_transferencia = '1', 'S', 'N'), IF(p_act_tarjeta = '1', 'S', 'N'),
            IFNULL(p_tiempo_elimado_ordenes_en_horas, 0), IF(p_activo = '1', 'S', 'N'))
        ON DUPLICATE KEY UPDATE nom_localizacion = VALUES(nom_localizacion), descripcion = VALUES(descripcion),
            gancia_fija_X_venta = VALUES(gancia_fija_X_venta), gancia_percentual_X_venta = VALUES(gancia_percentual_X_venta),
            percentual_aumento_anual_X_venta = VALUES(percentual_aumento_anual_X_venta), id_moneda = VALUES(id_moneda),
            correos_notificacciones_importantes = VALUES(correos_notificacciones_importantes), url_logo = VALUES(url_logo),
            url_imagen_background = VALUES(url_imagen_background), color_primario = VALUES(color_primario),
            color_secundario = VALUES(color_secundario), url_facebook_cliente = VALUES(url_facebook_cliente),
            url_Instagram_cliente = VALUES(url_Instagram_cliente), url_linkedin_cliente = VALUES(url_linkedin_cliente),
            url_youtube_cliente = VALUES(url_youtube_cliente), url_whatsapp_cliente = VALUES(url_whatsapp_cliente),
            url_condiciones_generales_cliente = VALUES(url_condiciones_generales_cliente), act_efectivo = VALUES(act_efectivo),
            act_transferencia = VALUES(act_transferencia), act_tarjeta = VALUES(act_tarjeta),
            tiempo_elimado_ordenes_en_horas = VALUES(tiempo_elimado_ordenes_en_horas), activo = VALUES(activo);
        SELECT 'Transacción Exitosa DB' AS msg;
    END IF;
END $$

-- The company's ticket offices (all, or the one named); flags as CheckState numbers.
DROP PROCEDURE IF EXISTS SelectEventosContratoFentabex $$
CREATE PROCEDURE SelectEventosContratoFentabex(IN p_id_cliente_ws INT, IN p_nombre_boleteria VARCHAR(200))
BEGIN
    SELECT nombre_boleteria, nom_localizacion, descripcion, gancia_fija_X_venta, gancia_percentual_X_venta,
           percentual_aumento_anual_X_venta, id_moneda, correos_notificacciones_importantes, url_logo, url_imagen_background,
           color_primario, color_secundario, url_facebook_cliente, url_Instagram_cliente, url_linkedin_cliente, url_youtube_cliente,
           url_whatsapp_cliente, url_condiciones_generales_cliente, IF(act_efectivo = 'S', '1', '0') AS act_efectivo,
           IF(act_transferencia = 'S', '1', '0') AS act_transferencia, IF(act_tarjeta = 'S', '1', '0') AS act_tarjeta,
           tiempo_elimado_ordenes_en_horas, IF(activo = 'S', '1', '0') AS activo
      FROM eventos_contrato_fentabex
     WHERE id_cliente_ws = p_id_cliente_ws AND (IFNULL(p_nombre_boleteria, '') = '' OR nombre_boleteria = p_nombre_boleteria)
     ORDER BY nombre_boleteria;
END $$

-- ---------------------------------------------------------------------------------------------
-- Venues.
-- ---------------------------------------------------------------------------------------------

-- Creates or updates a venue (by its id, else by its code) and answers its id; -1 when the code is
-- empty or longer than 3 characters, -2 when the code belongs to another venue.
DROP PROCEDURE IF EXISTS ProcesoEventosLocalidades $$
CREATE PROCEDURE ProcesoEventosLocalidades(IN p_id_cliente_ws INT, IN p_id_localidad_Evento INT, IN p_cod_localiza_evento VARCHAR(20),
    IN p_nombre_lugar VARCHAR(200), IN p_detalle_lugar VARCHAR(1000), IN p_url_web_lugar VARCHAR(500), IN p_url_imagen_lugar VARCHAR(500),
    IN p_url_ruta_waze VARCHAR(500), IN p_url_ruta_maps VARCHAR(500), IN p_correo_lugar VARCHAR(200), IN p_telefono_lugar VARCHAR(50),
    IN p_persona_referencia VARCHAR(200), IN p_horario_regular VARCHAR(500), IN p_latitud_localidad_Evento VARCHAR(50),
    IN p_logitud_localidad_Evento VARCHAR(50), IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT NULL;
    DECLARE v_otro INT DEFAULT NULL;
    IF IFNULL(TRIM(p_cod_localiza_evento), '') = '' OR CHAR_LENGTH(TRIM(p_cod_localiza_evento)) > 3 THEN
        SELECT -1 AS id_localidad_Evento;
    ELSE
        IF IFNULL(p_id_localidad_Evento, 0) > 0 THEN
            SELECT id_localidad_Evento INTO v_id FROM eventos_localidades
             WHERE id_localidad_Evento = p_id_localidad_Evento AND id_cliente_ws = p_id_cliente_ws;
        END IF;
        SELECT id_localidad_Evento INTO v_otro FROM eventos_localidades
         WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = TRIM(p_cod_localiza_evento);
        IF v_id IS NOT NULL AND v_otro IS NOT NULL AND v_otro <> v_id THEN
            SELECT -2 AS id_localidad_Evento;
        ELSE
            IF v_id IS NULL THEN
                SET v_id = v_otro;
            END IF;
            IF v_id IS NULL THEN
                INSERT INTO eventos_localidades (id_cliente_ws, cod_localiza_evento) VALUES (p_id_cliente_ws, TRIM(p_cod_localiza_evento));
                SET v_id = LAST_INSERT_ID();
            END IF;
            UPDATE eventos_localidades
               SET cod_localiza_evento = TRIM(p_cod_localiza_evento), nombre_lugar = IFNULL(p_nombre_lugar, ''),
                   detalle_lugar = IFNULL(p_detalle_lugar, ''), url_web_lugar = IFNULL(p_url_web_lugar, ''),
                   url_imagen_lugar = IFNULL(p_url_imagen_lugar, ''), url_ruta_waze = IFNULL(p_url_ruta_waze, ''),
                   url_ruta_maps = IFNULL(p_url_ruta_maps, ''), correo_lugar = IFNULL(p_correo_lugar, ''),
                   telefono_lugar = IFNULL(p_telefono_lugar, ''), persona_referencia = IFNULL(p_persona_referencia, ''),
                   horario_regular = IFNULL(p_horario_regular, ''), latitud_localidad_Evento = IFNULL(p_latitud_localidad_Evento, ''),
                   logitud_localidad_Evento = IFNULL(p_logitud_localidad_Evento, ''), activo = IF(p_activo = '1', '1', '0'),
                   usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
             WHERE id_localidad_Evento = v_id;
            SELECT v_id AS id_localidad_Evento;
        END IF;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectEventosLocalidades $$
CREATE PROCEDURE SelectEventosLocalidades(IN p_id_cliente_ws INT, IN p_id_localidad_Evento INT, IN p_cod_localiza_evento VARCHAR(20))
BEGIN
    SELECT id_localidad_Evento, cod_localiza_evento, nombre_lugar, detalle_lugar, url_web_lugar, url_imagen_lugar, url_ruta_waze,
           url_ruta_maps, correo_lugar, telefono_lugar, persona_referencia, horario_regular, latitud_localidad_Evento,
           logitud_localidad_Evento, activo
      FROM eventos_localidades
     WHERE id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_id_localidad_Evento, 0) = 0 OR id_localidad_Evento = p_id_localidad_Evento)
       AND (IFNULL(p_cod_localiza_evento, '') IN ('', '0') OR cod_localiza_evento = p_cod_localiza_evento)
     ORDER BY nombre_lugar;
END $$

-- The active venues only (those an event can be programmed at).
DROP PROCEDURE IF EXISTS SelectEventosLocalidadesactivas $$
CREATE PROCEDURE SelectEventosLocalidadesactivas(IN p_id_cliente_ws INT, IN p_id_localidad_Evento INT, IN p_cod_localiza_evento VARCHAR(20))
BEGIN
    SELECT id_localidad_Evento, cod_localiza_evento, nombre_lugar, detalle_lugar, url_web_lugar, url_imagen_lugar, url_ruta_waze,
           url_ruta_maps, correo_lugar, telefono_lugar, persona_referencia, horario_regular, latitud_localidad_Evento,
           logitud_localidad_Evento, activo
      FROM eventos_localidades
     WHERE id_cliente_ws = p_id_cliente_ws AND activo = '1'
       AND (IFNULL(p_id_localidad_Evento, 0) = 0 OR id_localidad_Evento = p_id_localidad_Evento)
       AND (IFNULL(p_cod_localiza_evento, '') IN ('', '0') OR cod_localiza_evento = p_cod_localiza_evento)
     ORDER BY nombre_lugar;
END $$

-- Creates or updates a ticket type of a venue and answers its id; -1 when the venue does not exist,
-- -2 when a numbered block has no rows or seats.
DROP PROCEDURE IF EXISTS ProcesoEventosLocalidadesconfiguracionProducto $$
CREATE PROCEDURE ProcesoEventosLocalidadesconfiguracionProducto(IN p_id_cliente_ws INT, IN p_id INT, IN p_cod_localiza_evento VARCHAR(20),
    IN p_codigo_producto VARCHAR(50), IN p_descripcion_producto VARCHAR(300), IN p_url_imagen_detalle VARCHAR(500),
    IN p_cantidad_maximo DECIMAL(18,3), IN p_cantidad_minima DECIMAL(18,3), IN p_precio_sin_iva DECIMAL(18,5),
    IN p_precio_promo_previo DECIMAL(18,5), IN p_filas INT, IN p_asientos_filas INT, IN p_is_numerada VARCHAR(5),
    IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT NULL;
    IF NOT EXISTS(SELECT 1 FROM eventos_localidades WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = p_cod_localiza_evento)
       OR IFNULL(p_codigo_producto, '') = '' THEN
        SELECT -1 AS id;
    ELSEIF p_is_numerada = '1' AND (IFNULL(p_filas, 0) < 1 OR IFNULL(p_asientos_filas, 0) < 1) THEN
        SELECT -2 AS id;
    ELSE
        IF IFNULL(p_id, 0) > 0 THEN
            SELECT id INTO v_id FROM eventos_localidades_configuracion_producto WHERE id = p_id AND id_cliente_ws = p_id_cliente_ws;
        END IF;
        IF v_id IS NULL THEN
            SELECT id INTO v_id FROM eventos_localidades_configuracion_producto
             WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = p_cod_localiza_evento AND codigo_producto = p_codigo_producto;
        END IF;
        IF v_id IS NULL THEN
            INSERT INTO eventos_localidades_configuracion_producto (id_cliente_ws, cod_localiza_evento, codigo_producto)
            VALUES (p_id_cliente_ws, p_cod_localiza_evento, p_codigo_producto);
            SET v_id = LAST_INSERT_ID();
        END IF;
        UPDATE eventos_localidades_configuracion_producto
           SET cod_localiza_evento = p_cod_localiza_evento, codigo_producto = p_codigo_producto,
               descripcion_producto = IFNULL(p_descripcion_producto, ''), url_imagen_detalle = IFNULL(p_url_imagen_detalle, ''),
               cantidad_maximo = IFNULL(p_cantidad_maximo, 0), cantidad_minima = IFNULL(p_cantidad_minima, 0),
               precio_sin_iva = IFNULL(p_precio_sin_iva, 0), precio_promo_previo = IFNULL(p_precio_promo_previo, 0),
               filas = IFNULL(p_filas, 0), asientos_filas = IFNULL(p_asientos_filas, 0), is_numerada = IF(p_is_numerada = '1', '1', '0'),
               activo = IF(p_activo = '1', '1', '0'), usuario = IFNULL(p_Usuario, ''), fecha_modificacion = NOW()
         WHERE id = v_id;
        SELECT v_id AS id;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectEventosLocalidadesconfiguracionProducto $$
CREATE PROCEDURE SelectEventosLocalidadesconfiguracionProducto(IN p_id_cliente_ws INT, IN p_id INT, IN p_cod_localiza_evento VARCHAR(20))
BEGIN
    SELECT id, cod_localiza_evento, codigo_producto, descripcion_producto, cantidad_maximo, cantidad_minima, precio_sin_iva,
           ev_precio_con_iva(id_cliente_ws, codigo_producto, precio_sin_iva) AS precio_final_iva, precio_promo_previo,
           filas, asientos_filas, is_numerada, url_imagen_detalle, activo
      FROM eventos_localidades_configuracion_producto
     WHERE id_cliente_ws = p_id_cliente_ws AND (IFNULL(p_id, 0) = 0 OR id = p_id)
       AND (IFNULL(p_cod_localiza_evento, '') = '' OR cod_localiza_evento = p_cod_localiza_evento)
     ORDER BY cod_localiza_evento, codigo_producto;
END $$

-- Stores one seat setting of a venue's ticket type (one row per attribute, and per row and seat for
-- ASIENTO_APAGADO) and answers its id; -1 when the ticket type does not exist at the venue, -2 when
-- the seat is outside its numbered block.
DROP PROCEDURE IF EXISTS ProcesoEventosLocalidadesconfiguracion $$
CREATE PROCEDURE ProcesoEventosLocalidadesconfiguracion(IN p_id_cliente_ws INT, IN p_id INT, IN p_codigo_producto VARCHAR(50),
    IN p_cod_localiza_evento VARCHAR(20), IN p_atributo VARCHAR(100), IN p_valor VARCHAR(100), IN p_filas INT,
    IN p_asientos_filas INT, IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_filas INT DEFAULT NULL;
    DECLARE v_asientos INT DEFAULT NULL;
    SELECT filas, asientos_filas INTO v_filas, v_asientos FROM eventos_localidades_configuracion_producto
     WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = p_cod_localiza_evento AND codigo_producto = p_codigo_producto;
    IF v_filas IS NULL OR IFNULL(p_atributo, '') IN ('', '0') THEN
        SELECT -1 AS id;
    ELSEIF p_atributo = 'ASIENTO_APAGADO' AND (IFNULL(p_filas, 0) < 1 OR p_filas > v_filas
                                               OR IFNULL(p_asientos_filas, 0) < 1 OR p_asientos_filas > v_asientos) THEN
        SELECT -2 AS id;
    ELSE
        INSERT INTO eventos_localidades_configuracion (id_cliente_ws, codigo_producto, cod_localiza_evento, atributo, valor, filas,
            asientos_filas, activo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_codigo_producto, p_cod_localiza_evento, p_atributo, IFNULL(p_valor, ''),
            IF(p_atributo = 'ASIENTO_APAGADO', p_filas, 0), IF(p_atributo = 'ASIENTO_APAGADO', p_asientos_filas, 0),
            IF(p_activo = '1', '1', '0'), IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE id = LAST_INSERT_ID(id), valor = VALUES(valor), activo = VALUES(activo), usuario = VALUES(usuario),
            fecha_modificacion = NOW();
        SELECT LAST_INSERT_ID() AS id;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectEventosLocalidadesconfiguracion $$
CREATE PROCEDURE SelectEventosLocalidadesconfiguracion(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50),
    IN p_cod_localiza_evento VARCHAR(20), IN p_atributo VARCHAR(100))
BEGIN
    SELECT id, atributo, valor, filas, asientos_filas, codigo_producto, cod_localiza_evento, activo
      FROM eventos_localidades_configuracion
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND cod_localiza_evento = p_cod_localiza_evento
       AND (IFNULL(p_atributo, '') = '' OR atributo = p_atributo)
     ORDER BY atributo, filas, asientos_filas;
END $$

-- ---------------------------------------------------------------------------------------------
-- Events.
-- ---------------------------------------------------------------------------------------------

-- Creates (id 0) or updates an event at an active venue and answers its id. A new event takes its
-- venue's ticket types and seat settings. -1: the venue is not active or does not exist; -2: a date
-- is not valid; -3: the event ends before it starts; -4: the id is not an event of the company.
DROP PROCEDURE IF EXISTS ProcesoEventosConfi $$
CREATE PROCEDURE ProcesoEventosConfi(IN p_id_cliente_ws INT, IN p_id_evento INT, IN p_nombre VARCHAR(200), IN p_descripcion VARCHAR(2000),
    IN p_fecha_inicio VARCHAR(50), IN p_fecha_fin VARCHAR(50), IN p_fecha_publicacion VARCHAR(50), IN p_tiempo_comer_min INT,
    IN p_is_todoeldia VARCHAR(5), IN p_is_con_repeticiones VARCHAR(5), IN p_url_imagen_evento VARCHAR(500),
    IN p_cod_localiza_evento VARCHAR(20), IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_ini DATETIME;
    DECLARE v_fin DATETIME;
    DECLARE v_pub DATETIME;
    DECLARE v_id INT;
    SET v_ini = ev_fecha(p_fecha_inicio);
    SET v_fin = ev_fecha(p_fecha_fin);
    SET v_pub = ev_fecha(p_fecha_publicacion);
    IF NOT EXISTS(SELECT 1 FROM eventos_localidades WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = p_cod_localiza_evento
                    AND activo = '1') THEN
        SELECT -1 AS id_evento;
    ELSEIF v_ini IS NULL OR v_fin IS NULL OR v_pub IS NULL THEN
        SELECT -2 AS id_evento;
    ELSEIF v_fin < v_ini THEN
        SELECT -3 AS id_evento;
    ELSEIF IFNULL(p_id_evento, 0) > 0 AND NOT EXISTS(SELECT 1 FROM eventos_confi WHERE id_evento = p_id_evento AND id_cliente_ws = p_id_cliente_ws) THEN
        SELECT -4 AS id_evento;
    ELSE
        IF IFNULL(p_id_evento, 0) > 0 THEN
            SET v_id = p_id_evento;
            UPDATE eventos_confi
               SET nombre = IFNULL(p_nombre, ''), descripcion = IFNULL(p_descripcion, ''), fecha_inicio = v_ini, fecha_fin = v_fin,
                   fecha_publicacion = v_pub, tiempo_comer_min = IFNULL(p_tiempo_comer_min, 0), is_todoeldia = IF(p_is_todoeldia = '1', '1', '0'),
                   is_con_repeticiones = IF(p_is_con_repeticiones = '1', '1', '0'), url_imagen_evento = IFNULL(p_url_imagen_evento, ''),
                   cod_localiza_evento = p_cod_localiza_evento, activo = IF(p_activo = '1', '1', '0'), usuario = IFNULL(p_Usuario, ''),
                   fecha_modificacion = NOW()
             WHERE id_evento = v_id;
        ELSE
            INSERT INTO eventos_confi (id_cliente_ws, nombre, descripcion, fecha_inicio, fecha_fin, fecha_publicacion, tiempo_comer_min,
                is_todoeldia, is_con_repeticiones, url_imagen_evento, cod_localiza_evento, activo, usuario, fecha_modificacion)
            VALUES (p_id_cliente_ws, IFNULL(p_nombre, ''), IFNULL(p_descripcion, ''), v_ini, v_fin, v_pub, IFNULL(p_tiempo_comer_min, 0),
                IF(p_is_todoeldia = '1', '1', '0'), IF(p_is_con_repeticiones = '1', '1', '0'), IFNULL(p_url_imagen_evento, ''),
                p_cod_localiza_evento, IF(p_activo = '1', '1', '0'), IFNULL(p_Usuario, ''), NOW());
            SET v_id = LAST_INSERT_ID();
            INSERT IGNORE INTO eventos_confidetalle (id_cliente_ws, id_evento, codigo_producto, descripcion_producto, url_imagen_detalle,
                cantidad_maximo, cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, usuario,
                fecha_modificacion)
            SELECT id_cliente_ws, v_id, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo, cantidad_minima,
                   precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, IFNULL(p_Usuario, ''), NOW()
              FROM eventos_localidades_configuracion_producto
             WHERE id_cliente_ws = p_id_cliente_ws AND cod_localiza_evento = p_cod_localiza_evento AND activo = '1';
            INSERT IGNORE INTO eventos_tablaconfig_parametro_valor (id_cliente_ws, codigo_producto, id_evento, atributo, valor, filas,
                asientos_filas, activo, usuario, fecha_modificacion)
            SELECT c.id_cliente_ws, c.codigo_producto, v_id, c.atributo, c.valor, c.filas, c.asientos_filas, c.activo, IFNULL(p_Usuario, ''), NOW()
              FROM eventos_localidades_configuracion c
              JOIN eventos_localidades_configuracion_producto p ON p.id_cliente_ws = c.id_cliente_ws
               AND p.cod_localiza_evento = c.cod_localiza_evento AND p.codigo_producto = c.codigo_producto AND p.activo = '1'
             WHERE c.id_cliente_ws = p_id_cliente_ws AND c.cod_localiza_evento = p_cod_localiza_evento;
        END IF;
        SELECT v_id AS id_evento;
    END IF;
END $$

-- The company's events (all, one by id, or by name), dates as "dd/MM/yyyy hh:mm AM".
DROP PROCEDURE IF EXISTS SelectEventosConfi $$
CREATE PROCEDURE SelectEventosConfi(IN p_id_cliente_ws INT, IN p_id_evento INT, IN p_nombre VARCHAR(200))
BEGIN
    SELECT e.id_evento, e.cod_localiza_evento, IFNULL(l.nombre_lugar, '') AS nombre_lugar, e.nombre, e.descripcion,
           DATE_FORMAT(e.fecha_inicio, '%d/%m/%Y %h:%i %p') AS fecha_inicio, DATE_FORMAT(e.fecha_fin, '%d/%m/%Y %h:%i %p') AS fecha_fin,
           DATE_FORMAT(e.fecha_publicacion, '%d/%m/%Y %h:%i %p') AS fecha_publicacion, e.tiempo_comer_min, e.is_todoeldia,
           e.is_con_repeticiones, e.url_imagen_evento, e.activo
      FROM eventos_confi e
      LEFT JOIN eventos_localidades l ON l.id_cliente_ws = e.id_cliente_ws AND l.cod_localiza_evento = e.cod_localiza_evento
     WHERE e.id_cliente_ws = p_id_cliente_ws AND (IFNULL(p_id_evento, 0) = 0 OR e.id_evento = p_id_evento)
       AND (IFNULL(p_nombre, '') = '' OR e.nombre LIKE CONCAT('%', p_nombre, '%'))
     ORDER BY e.fecha_inicio DESC, e.id_evento DESC;
END $$

-- Creates or updates a ticket type of an event and answers its id; -1 when the event does not exist
-- or the product code is empty, -2 when a numbered block has no rows or seats.
DROP PROCEDURE IF EXISTS ProcesoEventosConfidetalle $$
CREATE PROCEDURE ProcesoEventosConfidetalle(IN p_id_cliente_ws INT, IN p_id_evento INT, IN p_codigo_producto VARCHAR(50),
    IN p_descripcion_producto VARCHAR(300), IN p_url_imagen_detalle VARCHAR(500), IN p_cantidad_maximo DECIMAL(18,3),
    IN p_cantidad_minima DECIMAL(18,3), IN p_precio_sin_iva DECIMAL(18,5), IN p_precio_promo_previo DECIMAL(18,5), IN p_filas INT,
    IN p_asientos_filas INT, IN p_is_numerada VARCHAR(5), IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    IF NOT EXISTS(SELECT 1 FROM eventos_confi WHERE id_evento = p_id_evento AND id_cliente_ws = p_id_cliente_ws)
       OR IFNULL(p_codigo_producto, '') = '' THEN
        SELECT -1 AS id;
    ELSEIF p_is_numerada = '1' AND (IFNULL(p_filas, 0) < 1 OR IFNULL(p_asientos_filas, 0) < 1) THEN
        SELECT -2 AS id;
    ELSE
        INSERT INTO eventos_confidetalle (id_cliente_ws, id_evento, codigo_producto, descripcion_producto, url_imagen_detalle, cantidad_maximo,
            cantidad_minima, precio_sin_iva, precio_promo_previo, filas, asientos_filas, is_numerada, activo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_id_evento, p_codigo_producto, IFNULL(p_descripcion_producto, ''), IFNULL(p_url_imagen_detalle, ''),
            IFNULL(p_cantidad_maximo, 0), IFNULL(p_cantidad_minima, 0), IFNULL(p_precio_sin_iva, 0), IFNULL(p_precio_promo_previo, 0),
            IFNULL(p_filas, 0), IFNULL(p_asientos_filas, 0), IF(p_is_numerada = '1', '1', '0'), IF(p_activo = '1', '1', '0'),
            IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE id = LAST_INSERT_ID(id), descripcion_producto = VALUES(descripcion_producto),
            url_imagen_detalle = VALUES(url_imagen_detalle), cantidad_maximo = VALUES(cantidad_maximo), cantidad_minima = VALUES(cantidad_minima),
            precio_sin_iva = VALUES(precio_sin_iva), precio_promo_previo = VALUES(precio_promo_previo), filas = VALUES(filas),
            asientos_filas = VALUES(asientos_filas), is_numerada = VALUES(is_numerada), activo = VALUES(activo), usuario = VALUES(usuario),
            fecha_modificacion = NOW();
        SELECT LAST_INSERT_ID() AS id;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectEventosConfidetalle $$
CREATE PROCEDURE SelectEventosConfidetalle(IN p_id_cliente_ws INT, IN p_id_evento INT, IN p_codigo_producto VARCHAR(50))
BEGIN
    SELECT d.id_evento, d.codigo_producto, d.descripcion_producto, d.cantidad_maximo, d.cantidad_minima, d.precio_sin_iva,
           ev_precio_con_iva(d.id_cliente_ws, d.codigo_producto, d.precio_sin_iva) AS precio_final_iva, d.precio_promo_previo,
           d.filas, d.asientos_filas, d.is_numerada, d.url_imagen_detalle, d.activo, d.id
      FROM eventos_confidetalle d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_evento = p_id_evento
       AND (IFNULL(p_codigo_producto, '') = '' OR d.codigo_producto = p_codigo_producto)
     ORDER BY d.codigo_producto;
END $$

-- Stores one seat setting of an event's ticket type and answers its id; -1 when the ticket type does
-- not exist in the event, -2 when the seat is outside its numbered block.
DROP PROCEDURE IF EXISTS ProcesoEventosTablaconfigParametroValor $$
CREATE PROCEDURE ProcesoEventosTablaconfigParametroValor(IN p_id_cliente_ws INT, IN p_id INT, IN p_codigo_producto VARCHAR(50),
    IN p_id_evento INT, IN p_atributo VARCHAR(100), IN p_valor VARCHAR(100), IN p_filas INT, IN p_asientos_filas INT,
    IN p_activo VARCHAR(5), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_filas INT DEFAULT NULL;
    DECLARE v_asientos INT DEFAULT NULL;
    SELECT filas, asientos_filas INTO v_filas, v_asientos FROM eventos_confidetalle
     WHERE id_cliente_ws = p_id_cliente_ws AND id_evento = p_id_evento AND codigo_producto = p_codigo_producto;
    IF v_filas IS NULL OR IFNULL(p_atributo, '') IN ('', '0') THEN
        SELECT -1 AS id;
    ELSEIF p_atributo = 'ASIENTO_APAGADO' AND (IFNULL(p_filas, 0) < 1 OR p_filas > v_filas
                                               OR IFNULL(p_asientos_filas, 0) < 1 OR p_asientos_filas > v_asientos) THEN
        SELECT -2 AS id;
    ELSE
        INSERT INTO eventos_tablaconfig_parametro_valor (id_cliente_ws, codigo_producto, id_evento, atributo, valor, filas, asientos_filas,
            activo, usuario, fecha_modificacion)
        VALUES (p_id_cliente_ws, p_codigo_producto, p_id_evento, p_atributo, IFNULL(p_valor, ''),
            IF(p_atributo = 'ASIENTO_APAGADO', p_filas, 0), IF(p_atributo = 'ASIENTO_APAGADO', p_asientos_filas, 0),
            IF(p_activo = '1', '1', '0'), IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE id = LAST_INSERT_ID(id), valor = VALUES(valor), activo = VALUES(activo), usuario = VALUES(usuario),
            fecha_modificacion = NOW();
        SELECT LAST_INSERT_ID() AS id;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectEventosTablaconfigParametroValor $$
CREATE PROCEDURE SelectEventosTablaconfigParametroValor(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_id_evento INT,
    IN p_atributo VARCHAR(100))
BEGIN
    SELECT id, atributo, valor, filas, asientos_filas, codigo_producto, id_evento, activo
      FROM eventos_tablaconfig_parametro_valor
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND id_evento = p_id_evento
       AND (IFNULL(p_atributo, '') = '' OR atributo = p_atributo)
     ORDER BY atributo, filas, asientos_filas;
END $$

DELIMITER ;
