-- Stand-in for the remote service FentabexToolsService, area A10 (proformas, sales quotes): the
-- proforma being built (header and lines, as the invoice of a07_ventas.sql: same products,
-- customers, prices, discounts, taxes and exemptions), its totals, printing and mailing, the
-- proformas history and view, and its conversion into an invoice (a07's facturas_pv, left open
-- for the sale screens to collect). A proforma moves no stock. Loaded by FentabexWS at start after
-- 00_inicio.sql and a07_ventas.sql; idempotent.
USE fentabexws;

-- A proforma: TEMPORAL while being built, GUARDADA once emitted, FACTURADA once converted into the
-- invoice id_facturaPV.
CREATE TABLE IF NOT EXISTS proformas_pv (
    id_proformaPV INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '001',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '00001',
    nom_localizacion VARCHAR(100) NOT NULL,
    consecutivoMH VARCHAR(60) NOT NULL DEFAULT '0',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_cliente VARCHAR(20) NOT NULL DEFAULT '',
    cliente VARCHAR(300) NOT NULL DEFAULT '',
    id_condicion_venta VARCHAR(2) NOT NULL DEFAULT '01',
    plazo_credito INT NOT NULL DEFAULT 0,
    id_medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    codigo_afiliado VARCHAR(50) NULL,
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    estado VARCHAR(20) NOT NULL DEFAULT 'TEMPORAL',
    id_facturaPV INT NULL,
    correos_enviados INT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_emision DATETIME NULL,
    fecha_modifica DATETIME NULL,
    fecha_facturada DATETIME NULL,
    KEY ix_proformas_pv_cliente (id_cliente_ws, estado, fecha_emision)
);

-- Its lines, with the amounts of an invoice line (a07's detalle_facturas_pv).
CREATE TABLE IF NOT EXISTS detalle_proformas_pv (
    id_cliente_ws INT NOT NULL,
    id_proformaPV INT NOT NULL,
    linea INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    unidad VARCHAR(20) NOT NULL DEFAULT 'Unid',
    codigo_cabys VARCHAR(20) NOT NULL DEFAULT '',
    cantidad DECIMAL(18,3) NOT NULL,
    precio_unitario DECIMAL(18,5) NOT NULL,
    precio_ingresado DECIMAL(18,5) NOT NULL DEFAULT 0,
    descuento_producto DECIMAL(9,3) NOT NULL DEFAULT 0,
    descuento_factura DECIMAL(9,3) NOT NULL DEFAULT 0,
    codigo_tarifa_iva VARCHAR(2) NOT NULL DEFAULT '',
    tarifa_impuesto DECIMAL(9,3) NOT NULL DEFAULT 0,
    exento VARCHAR(1) NOT NULL DEFAULT '0',
    exonerado TINYINT NOT NULL DEFAULT 0,
    exoneracion_tipo VARCHAR(2) NOT NULL DEFAULT '',
    exoneracion_autorizacion VARCHAR(100) NOT NULL DEFAULT '',
    exoneracion_institucion VARCHAR(300) NOT NULL DEFAULT '',
    exoneracion_porcentaje INT NOT NULL DEFAULT 0,
    exoneracion_fecha VARCHAR(30) NOT NULL DEFAULT '',
    monto_total DECIMAL(18,5) NOT NULL,
    monto_descuento DECIMAL(18,5) NOT NULL,
    subtotal DECIMAL(18,5) NOT NULL,
    monto_impuesto DECIMAL(18,5) NOT NULL,
    monto_exonerado DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total_linea DECIMAL(18,5) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, id_proformaPV, linea)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers (not operations).
-- ---------------------------------------------------------------------------------------------

-- Amounts of one line, computed as an invoice line (a07_calcular_linea): quantity by unit price
-- without tax, less the discounts, plus the VAT (none when exempt; an exemption takes its
-- percentage points off the rate).
DROP PROCEDURE IF EXISTS a10_calcular_linea $$
CREATE PROCEDURE a10_calcular_linea(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_linea INT)
BEGIN
    UPDATE detalle_proformas_pv d
       SET d.monto_total = ROUND(d.cantidad * d.precio_unitario, 5),
           d.monto_descuento = ROUND(d.cantidad * d.precio_unitario
                                     * LEAST(d.descuento_producto + d.descuento_factura, 100) / 100, 5),
           d.subtotal = ROUND(d.cantidad * d.precio_unitario
                              * (1 - LEAST(d.descuento_producto + d.descuento_factura, 100) / 100), 5),
           d.monto_exonerado = IF(d.exento = '1' OR d.exonerado = 0, 0,
                                  ROUND(d.cantidad * d.precio_unitario
                                        * (1 - LEAST(d.descuento_producto + d.descuento_factura, 100) / 100)
                                        * LEAST(d.exoneracion_porcentaje, d.tarifa_impuesto) / 100, 5)),
           d.monto_impuesto = IF(d.exento = '1', 0,
                                 ROUND(d.cantidad * d.precio_unitario
                                       * (1 - LEAST(d.descuento_producto + d.descuento_factura, 100) / 100)
                                       * GREATEST(d.tarifa_impuesto - IF(d.exonerado = 1, d.exoneracion_porcentaje, 0), 0) / 100, 5))
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_id_proformaPV AND d.linea = p_linea;
    UPDATE detalle_proformas_pv d SET d.monto_total_linea = d.subtotal + d.monto_impuesto
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_id_proformaPV AND d.linea = p_linea;
END $$

DROP FUNCTION IF EXISTS a10_total_proforma $$
CREATE FUNCTION a10_total_proforma(p_id_cliente_ws INT, p_id_proformaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.monto_total_linea) FROM detalle_proformas_pv d
                    WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_id_proformaPV), 0);
END $$

-- ---------------------------------------------------------------------------------------------
-- The proforma being built.
-- ---------------------------------------------------------------------------------------------

-- Opens (id 0: answers the new proforma's number) or saves a proforma's header: the customer, the
-- conditions and the currency; isguardado 'S' emits it. Answers 0 when saved, -1 for a proforma
-- that does not exist, has no lines, was already invoiced, or is on credit without a registered
-- customer and a term.
DROP PROCEDURE IF EXISTS ProcesoProformasPV $$
CREATE PROCEDURE ProcesoProformasPV(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_consecutivoMH INT,
    IN p_id_tipo_identificacion VARCHAR(5), IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300),
    IN p_id_condicion_venta VARCHAR(5), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(5), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(5),
    IN p_codigo_afiliado VARCHAR(50), IN p_codigo_actividad VARCHAR(10), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);

    IF IFNULL(p_id_proformaPV, 0) = 0 THEN
        INSERT INTO proformas_pv (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, id_moneda, codigo_actividad,
                                  estado, usuario, fecha_creacion)
        VALUES (p_id_cliente_ws, IFNULL(NULLIF(p_sucursal, ''), '001'), IFNULL(NULLIF(p_nro_terminal, ''), '00001'),
                IFNULL(p_nom_localizacion, ''),
                IFNULL((SELECT moneda_global FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws AND moneda_global NOT IN ('-', '')), 'CRC'),
                IFNULL(p_codigo_actividad, ''), 'TEMPORAL', IFNULL(p_usuario, ''), NOW());
        SELECT LAST_INSERT_ID() AS id_proformaPV;
        LEAVE proc;
    END IF;

    SELECT estado INTO v_estado FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    IF v_estado IS NULL OR v_estado = 'FACTURADA'
       OR NOT EXISTS (SELECT 1 FROM detalle_proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV)
       OR (p_id_condicion_venta = '02' AND (IFNULL(p_identificacion_cliente, '') = '' OR IFNULL(p_plazo_credito, 0) <= 0)) THEN
        SELECT -1 AS resultado;
        LEAVE proc;
    END IF;

    UPDATE proformas_pv
       SET id_tipo_identificacion = IFNULL(p_id_tipo_identificacion, ''),
           identificacion_cliente = IFNULL(p_identificacion_cliente, ''),
           cliente = IFNULL(NULLIF(p_cliente, ''), 'CLIENTE GENERICO'),
           id_condicion_venta = IFNULL(NULLIF(p_id_condicion_venta, ''), '01'),
           plazo_credito = IFNULL(p_plazo_credito, 0),
           id_medio_pago = IFNULL(NULLIF(p_id_medio_pago, ''), '01'),
           id_moneda = IFNULL(NULLIF(p_id_moneda, ''), id_moneda),
           tipo_cambio = IF(IFNULL(p_tipo_cambio, 0) = 0, 1, p_tipo_cambio),
           observaciones = IFNULL(p_observaciones, ''),
           codigo_afiliado = NULLIF(p_codigo_afiliado, ''),
           codigo_actividad = IFNULL(NULLIF(p_codigo_actividad, ''), codigo_actividad),
           estado = IF(p_isguardado = 'S', 'GUARDADA', estado),
           fecha_emision = IF(p_isguardado = 'S' AND fecha_emision IS NULL, NOW(), fecha_emision),
           fecha_modifica = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    SELECT 0 AS resultado;
END $$

-- Adds a product to the proforma, or adds to its line when the product is already there: the
-- typed price (tax included unless the company types prices without tax) or the product's price
-- list 1, 2 or 3 (precio_extra), the typed discount on top of the product's own, exempt
-- (isexonerado '1') or with an exemption. Answers EXITO or why the line was not written.
DROP PROCEDURE IF EXISTS ProcesoDetalleProformasPVConExoneracion $$
CREATE PROCEDURE ProcesoDetalleProformasPVConExoneracion(IN p_id_cliente_ws INT, IN p_id_proformaPV INT,
    IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(18,3),
    IN p_precio DECIMAL(18,5), IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_codigo_tipo_exoneracion VARCHAR(5),
    IN p_codigo_autorizacion VARCHAR(100), IN p_nombre_institucion VARCHAR(300), IN p_porcentaje_exoneracion INT,
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100), IN p_precio_extra VARCHAR(5), IN p_fecha_emision_exoneracion VARCHAR(30))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_unidad VARCHAR(20);
    DECLARE v_cabys VARCHAR(20);
    DECLARE v_activo VARCHAR(5);
    DECLARE v_p1 DECIMAL(18,5);
    DECLARE v_p2 DECIMAL(18,5);
    DECLARE v_p3 DECIMAL(18,5);
    DECLARE v_porcentaje DECIMAL(5,2);
    DECLARE v_tarifa_codigo VARCHAR(2);
    DECLARE v_tarifa DECIMAL(9,3) DEFAULT 0;
    DECLARE v_desc_producto DECIMAL(9,3) DEFAULT 0;
    DECLARE v_precio DECIMAL(18,5);
    DECLARE v_sin_impuesto VARCHAR(5);
    DECLARE v_linea INT;
    DECLARE v_cant_previa DECIMAL(18,3) DEFAULT 0;

    SELECT estado INTO v_estado FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    IF v_estado IS NULL THEN
        SELECT 'La proforma no existe.' AS mensaje; LEAVE proc;
    END IF;
    IF v_estado = 'FACTURADA' THEN
        SELECT 'La proforma ya fue convertida en factura y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF IFNULL(p_cant, 0) <= 0 THEN
        SELECT 'La cantidad debe ser mayor a cero.' AS mensaje; LEAVE proc;
    END IF;
    IF IFNULL(p_descuento, 0) < 0 OR IFNULL(p_descuento, 0) > 100 THEN
        SELECT 'El descuento debe estar entre 0 y 100.' AS mensaje; LEAVE proc;
    END IF;

    SELECT nom_producto, id_unidadmedidapv, codigo_cabys, activo, precio_venta, precio_venta2, precio_venta3, porcentaje_impuesto
      INTO v_nombre, v_unidad, v_cabys, v_activo, v_p1, v_p2, v_p3, v_porcentaje
      FROM productos_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
    IF v_nombre IS NULL THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no existe en la localización ', IFNULL(p_nom_localizacion, ''), '.') AS mensaje;
        LEAVE proc;
    END IF;
    IF v_activo NOT IN ('S', '1') THEN
        SELECT CONCAT('El producto ', p_codigo_producto, ' no está activo.') AS mensaje; LEAVE proc;
    END IF;

    SELECT ti.codigo_tarifa_iva, ti.porcentaje INTO v_tarifa_codigo, v_tarifa
      FROM productos_pv_impuestos i JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
     WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo_producto AND i.id_impuesto = '01' AND i.activo IN ('S', '1')
     LIMIT 1;
    IF v_tarifa_codigo IS NULL THEN
        SET v_tarifa = IFNULL(v_porcentaje, 0);
        SET v_tarifa_codigo = CASE v_tarifa WHEN 0 THEN '01' WHEN 1 THEN '02' WHEN 2 THEN '03' WHEN 4 THEN '04'
                                            WHEN 8 THEN '07' ELSE '08' END;
    END IF;
    SELECT IFNULL(SUM(tarifa_descuento), 0) INTO v_desc_producto FROM productos_pv_descuentos
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND activo IN ('S', '1');

    SELECT cambio_precio_sin_impuesto INTO v_sin_impuesto FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
    IF IFNULL(p_precio, 0) > 0 THEN
        SET v_precio = IF(v_sin_impuesto IN ('1', 'S'), p_precio, p_precio / (1 + v_tarifa / 100));
    ELSE
        SET v_precio = CASE IFNULL(p_precio_extra, '')
                           WHEN '2' THEN IF(v_p2 > 0, v_p2, v_p1)
                           WHEN '3' THEN IF(v_p3 > 0, v_p3, v_p1)
                           ELSE v_p1 END;
    END IF;

    SELECT linea, cantidad INTO v_linea, v_cant_previa FROM detalle_proformas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV AND codigo_producto = p_codigo_producto
     LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT IFNULL(MAX(linea), 0) + 1 INTO v_linea FROM detalle_proformas_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
        SET v_cant_previa = 0;
        INSERT INTO detalle_proformas_pv (id_cliente_ws, id_proformaPV, linea, codigo_producto, descripcion_producto, nom_localizacion,
                                          unidad, codigo_cabys, cantidad, precio_unitario, monto_total, monto_descuento, subtotal,
                                          monto_impuesto, monto_total_linea, usuario, fecha)
        VALUES (p_id_cliente_ws, p_id_proformaPV, v_linea, p_codigo_producto, v_nombre, p_nom_localizacion,
                IFNULL(NULLIF(v_unidad, ''), 'Unid'), IFNULL(v_cabys, ''), 0, 0, 0, 0, 0, 0, 0, IFNULL(p_usuario, ''), NOW());
    END IF;

    UPDATE detalle_proformas_pv
       SET cantidad = v_cant_previa + p_cant,
           precio_unitario = ROUND(v_precio, 5),
           precio_ingresado = IFNULL(p_precio, 0),
           descuento_producto = v_desc_producto,
           descuento_factura = IFNULL(p_descuento, 0),
           codigo_tarifa_iva = IFNULL(v_tarifa_codigo, ''),
           tarifa_impuesto = IFNULL(v_tarifa, 0),
           exento = IF(p_isexonerado = '1', '1', '0'),
           exonerado = IF(IFNULL(p_exoneracion_activa, 0) <> 0 AND p_isexonerado <> '1', 1, 0),
           exoneracion_tipo = IF(IFNULL(p_exoneracion_activa, 0) <> 0, IFNULL(p_codigo_tipo_exoneracion, ''), ''),
           exoneracion_autorizacion = IF(IFNULL(p_exoneracion_activa, 0) <> 0, IFNULL(p_codigo_autorizacion, ''), ''),
           exoneracion_institucion = IF(IFNULL(p_exoneracion_activa, 0) <> 0, IFNULL(p_nombre_institucion, ''), ''),
           exoneracion_porcentaje = IF(IFNULL(p_exoneracion_activa, 0) <> 0, IFNULL(p_porcentaje_exoneracion, 0), 0),
           exoneracion_fecha = IF(IFNULL(p_exoneracion_activa, 0) <> 0, IFNULL(p_fecha_emision_exoneracion, ''), ''),
           usuario = IFNULL(p_usuario, ''), fecha = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV AND linea = v_linea;
    CALL a10_calcular_linea(p_id_cliente_ws, p_id_proformaPV, v_linea);
    UPDATE proformas_pv SET fecha_modifica = NOW() WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    SELECT 'EXITO' AS mensaje;
END $$

-- Takes a quantity of a product off the proforma; the line goes when nothing is left of it.
DROP PROCEDURE IF EXISTS EliminarLineaProformaPV $$
CREATE PROCEDURE EliminarLineaProformaPV(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,3);
    DECLARE v_quitar DECIMAL(18,3);

    SELECT estado INTO v_estado FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    IF v_estado IS NULL THEN
        SELECT 'La proforma no existe.' AS mensaje; LEAVE proc;
    END IF;
    IF v_estado = 'FACTURADA' THEN
        SELECT 'La proforma ya fue convertida en factura y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    SELECT linea, cantidad INTO v_linea, v_cantidad FROM detalle_proformas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV AND codigo_producto = p_codigo_producto
     LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no está en la proforma.') AS mensaje; LEAVE proc;
    END IF;

    SET v_quitar = LEAST(IF(IFNULL(p_cant, 0) <= 0, v_cantidad, p_cant), v_cantidad);
    IF v_quitar >= v_cantidad THEN
        DELETE FROM detalle_proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV AND linea = v_linea;
    ELSE
        UPDATE detalle_proformas_pv SET cantidad = cantidad - v_quitar, usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV AND linea = v_linea;
        CALL a10_calcular_linea(p_id_cliente_ws, p_id_proformaPV, v_linea);
    END IF;
    UPDATE proformas_pv SET fecha_modifica = NOW() WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    SELECT 'EXITO' AS mensaje;
END $$

-- Deletes a proforma that was never emitted (the screen closed before).
DROP PROCEDURE IF EXISTS EliminarProformaTemporalPV $$
CREATE PROCEDURE EliminarProformaTemporalPV(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_estado VARCHAR(20);
    SELECT estado INTO v_estado FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    IF v_estado = 'TEMPORAL' THEN
        DELETE FROM detalle_proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
        DELETE FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
        SELECT 'EXITO' AS msg, p_id_proformaPV AS id_proformaPV;
    ELSEIF v_estado IS NULL THEN
        SELECT 'La proforma no existe.' AS msg, p_id_proformaPV AS id_proformaPV;
    ELSE
        SELECT 'La proforma ya fue emitida y no se elimina.' AS msg, p_id_proformaPV AS id_proformaPV;
    END IF;
END $$

-- The lines as the proforma grid shows them. Columns 1 (code), 2 (name), 3 (quantity), 4 (unit
-- price without tax), 11 (discount typed) and 12 (price typed) are read by position.
DROP PROCEDURE IF EXISTS SelectProductosProformaUbicaGrid $$
CREATE PROCEDURE SelectProductosProformaUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT d.linea AS `Línea`, d.codigo_producto AS `Código`, d.descripcion_producto AS `Producto`,
           d.cantidad AS `Cantidad`, ROUND(d.precio_unitario, 2) AS `Precio Unitario`, ROUND(d.monto_total, 2) AS `Monto Total`,
           ROUND(d.monto_descuento, 2) AS `Monto Descuento`, d.tarifa_impuesto AS `% Impuesto`,
           ROUND(d.monto_impuesto, 2) AS `Monto Impuesto`, ROUND(d.monto_total_linea, 2) AS `Total Línea`,
           d.descuento_producto AS `Descuento Producto`, d.descuento_factura AS `Descuento Factura`,
           ROUND(IF(d.precio_ingresado > 0, d.precio_ingresado, d.precio_unitario * (1 + d.tarifa_impuesto / 100)), 2) AS `Precio Ingresado`,
           IF(d.exento = '1', 'Exento', IF(d.exonerado = 1, CONCAT('Exonerado ', d.exoneracion_porcentaje, '%'), '')) AS `Exoneración`,
           d.unidad AS `Unidad`
      FROM detalle_proformas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_num_documento
     ORDER BY d.linea;
END $$

-- The totals of the proforma as its screens show them ('0' for one with no lines).
DROP PROCEDURE IF EXISTS Selectproformatotales $$
CREATE PROCEDURE Selectproformatotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total), 2)) AS SUBTOTAL,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_descuento), 2)) AS MONDESCUENTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.subtotal), 2)) AS SUBTOTALDESC,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_impuesto), 2)) AS MONIMPUESTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total_linea), 2)) AS TOTALFINAL
      FROM detalle_proformas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_num_documento;
END $$

-- 1 when the quantity of a product is available at the location (always for a service, or when
-- the company does not control stock: setting ControlarStock other than '0'), 0 otherwise.
DROP PROCEDURE IF EXISTS ComprobarExistenciaProducto $$
CREATE PROCEDURE ComprobarExistenciaProducto(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100),
    IN p_cantidad DECIMAL(18,3))
BEGIN
    SELECT IF(IFNULL((SELECT valor FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws AND atributo = 'ControlarStock'), '0') <> '0'
              OR (SELECT COUNT(*) FROM productos_pv p
                   WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = p_codigo_producto
                     AND p.nom_localizacion = p_nom_localizacion AND p.activo IN ('1', 'S')
                     AND (a03_tipo_producto(p.cod_tipo_producto) = 'Servicio'
                          OR a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual)
                             >= IFNULL(p_cantidad, 0))) > 0, 1, 0) AS existe;
END $$

-- ---------------------------------------------------------------------------------------------
-- Printing, mail and view.
-- ---------------------------------------------------------------------------------------------

-- What printing a proforma needs: 0 the proforma's header with the issuer, 1 its lines, 2 totals
-- and conditions, 3 the location.
DROP PROCEDURE IF EXISTS ObtenerInformacionProforma $$
CREATE PROCEDURE ObtenerInformacionProforma(IN p_id_cliente_ws INT, IN p_id_proformaPV INT)
BEGIN
    CALL a07_cargar_emisor(p_id_cliente_ws);
    SELECT p.id_proformaPV, p.sucursal, p.nro_terminal, p.nom_localizacion, p.cliente,
           p.id_tipo_identificacion AS id_tipo_identificacion_receptor, p.identificacion_cliente AS identificacion_receptor,
           IFNULL(p.fecha_emision, p.fecha_creacion) AS fecha, p.usuario, p.estado,
           e.nombre_comercial_cliente, e.nombre_cliente, e.identificacion_cliente, e.telefono, e.correo,
           e.nombre_provincia, e.nombre_canton, e.nombre_distrito, e.sennas
      FROM proformas_pv p LEFT JOIN a07_emisor e ON e.id_cliente_ws = p.id_cliente_ws
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_proformaPV = p_id_proformaPV;
    SELECT d.linea, d.codigo_producto, d.descripcion_producto, d.cantidad, ROUND(d.precio_unitario, 2) AS precio_unitario,
           ROUND(d.monto_descuento, 2) AS monto_descuento, d.tarifa_impuesto, ROUND(d.monto_impuesto, 2) AS monto_impuesto,
           ROUND(d.monto_total_linea, 2) AS monto_total_linea
      FROM detalle_proformas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_id_proformaPV ORDER BY d.linea;
    SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) AS total_venta, ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) AS total_descuentos,
           ROUND(IFNULL(SUM(d.subtotal), 0), 2) AS total_venta_neta, ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) AS total_impuesto,
           ROUND(IFNULL(SUM(d.monto_exonerado), 0), 2) AS total_exonerado,
           ROUND(IFNULL(SUM(d.monto_total_linea), 0), 2) AS total_comprobante,
           IFNULL(cv.condicion_venta, p.id_condicion_venta) AS condicion_venta, IFNULL(mp.medio_pago, p.id_medio_pago) AS medio_pago,
           p.observaciones, p.id_moneda, p.tipo_cambio, p.plazo_credito
      FROM proformas_pv p
      LEFT JOIN detalle_proformas_pv d ON d.id_cliente_ws = p.id_cliente_ws AND d.id_proformaPV = p.id_proformaPV
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = p.id_condicion_venta
      LEFT JOIN medios_pago mp ON mp.id_medio_pago = p.id_medio_pago
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_proformaPV = p_id_proformaPV
     GROUP BY p.id_proformaPV, cv.condicion_venta, mp.medio_pago;
    SELECT p.nom_localizacion, p.sucursal, p.nro_terminal,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf WHERE cf.id_cliente_ws = p.id_cliente_ws
                    AND cf.atributo = CONCAT('DireccionSucursal_', p.nom_localizacion)), '') AS DireccionSucursal
      FROM proformas_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_proformaPV = p_id_proformaPV;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
END $$

-- Mails a proforma (type 95) to the customer (recorded in correos_enviados with its lines and
-- total). FALSE when an address is not valid or the proforma does not exist or has no lines.
DROP PROCEDURE IF EXISTS NotificationMailProforma $$
CREATE PROCEDURE NotificationMailProforma(IN p_tipo_documento VARCHAR(5), IN p_correos VARCHAR(1000), IN p_id_documento VARCHAR(30),
    IN p_consecutivo VARCHAR(60), IN p_fecha VARCHAR(50), IN p_emisor LONGTEXT, IN p_nombre_receptor VARCHAR(300),
    IN p_nombre_reporte VARCHAR(100), IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id INT DEFAULT CAST(IFNULL(NULLIF(p_id_documento, ''), '0') AS SIGNED);
    DECLARE v_emisor VARCHAR(300);
    DECLARE v_lineas TEXT;
    IF NOT a05_correos_validos(p_correos)
       OR NOT EXISTS (SELECT 1 FROM detalle_proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = v_id) THEN
        SELECT FALSE AS enviado;
    ELSE
        SET v_emisor = IFNULL(NULLIF(JSON_VALUE(IF(JSON_VALID(p_emisor), p_emisor, '[]'), '$[0].nombre_comercial_cliente'), ''),
                              (SELECT nombre FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws));
        SELECT GROUP_CONCAT(CONCAT(d.cantidad, ' x ', d.descripcion_producto, ': ', FORMAT(d.monto_total_linea, 2)) ORDER BY d.linea SEPARATOR '\n')
          INTO v_lineas
          FROM detalle_proformas_pv d WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = v_id;
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (p_id_cliente_ws, CONCAT('PROFORMA_', IFNULL(p_tipo_documento, '')), REPLACE(p_correos, ' ', ''),
                CONCAT('Proforma N° ', IFNULL(p_consecutivo, v_id), ' de ', IFNULL(v_emisor, '')), IFNULL(p_nombre_receptor, ''),
                CONCAT('Proforma: ', v_id, '\nFecha: ', IFNULL(p_fecha, ''), '\nReporte: ', IFNULL(p_nombre_reporte, ''), '\n', IFNULL(v_lineas, ''),
                       '\nTotal: ', FORMAT(a10_total_proforma(p_id_cliente_ws, v_id), 2)),
                NOW());
        UPDATE proformas_pv SET correos_enviados = correos_enviados + 1 WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = v_id;
        SELECT TRUE AS enviado;
    END IF;
END $$

-- The proforma as its view shows it: 0 header, 1 the customer's e-mail.
DROP PROCEDURE IF EXISTS SelecttraerDatosVerProforma $$
CREATE PROCEDURE SelecttraerDatosVerProforma(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100))
BEGIN
    DECLARE v_ident VARCHAR(20);
    SELECT identificacion_cliente INTO v_ident FROM proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;

    SELECT p.id_proformaPV AS `N° Proforma`, p.sucursal AS `Sucursal`, p.nro_terminal AS `N° Terminal`,
           p.nom_localizacion AS `Localización`, p.cliente AS `Clientes`, p.id_tipo_identificacion,
           p.identificacion_cliente AS `N° Identificación`, p.id_condicion_venta, CAST(p.plazo_credito AS CHAR) AS plazo_credito,
           p.id_medio_pago, p.id_moneda AS `Monedas`, p.tipo_cambio AS `Tipo de Cambio`, p.observaciones AS `Observaciones`,
           IF(p.codigo_actividad = '', '0', p.codigo_actividad) AS `Codigo Actividad`,
           ROUND(a10_total_proforma(p.id_cliente_ws, p.id_proformaPV), 2) AS `Total de Comprobante`,
           IFNULL(p.fecha_emision, p.fecha_creacion) AS `Fechas Creación`, p.estado AS `Estado`,
           p.id_facturaPV AS `N° Factura`, p.usuario AS `Usuario`
      FROM proformas_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_proformaPV = p_id_proformaPV;

    SELECT co.correo FROM clientes_correos co
     WHERE co.id_cliente_ws = p_id_cliente_ws AND co.es_cliente_fentabex = 'N' AND co.identificacion_cliente = IFNULL(v_ident, '')
     ORDER BY co.ind_principal DESC, co.fecha LIMIT 1;
END $$

-- ---------------------------------------------------------------------------------------------
-- History.
-- ---------------------------------------------------------------------------------------------

-- Emitted proformas between two dates (dd/MM/yyyy, both included), of a sale condition and a
-- currency ('-' = any), whose product code, customer or identification contains the filter. A
-- user who is not an administrator or supervisor sees only their own. Columns 0 number, 2 branch,
-- 3 terminal and 4 location are read by position.
DROP PROCEDURE IF EXISTS SelecthistoricoProformasConFiltros $$
CREATE PROCEDURE SelecthistoricoProformasConFiltros(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion_venta VARCHAR(5), IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_ini DATE DEFAULT IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), CURDATE());
    DECLARE v_fin DATE DEFAULT IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE());
    DECLARE v_rol VARCHAR(2);
    SELECT rol INTO v_rol FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario;

    SELECT p.id_proformaPV AS `N° Proforma`, p.fecha_emision AS `Fecha`, p.sucursal AS `Sucursal`, p.nro_terminal AS `Terminal`,
           p.nom_localizacion AS `Localización`, p.cliente AS `Cliente`, p.identificacion_cliente AS `Identificación`,
           IFNULL(cv.condicion_venta, p.id_condicion_venta) AS `Condición Venta`, p.id_moneda AS `Moneda`,
           p.tipo_cambio AS `Tipo Cambio`,
           ROUND(IFNULL((SELECT SUM(d.monto_total) FROM detalle_proformas_pv d WHERE d.id_cliente_ws = p.id_cliente_ws AND d.id_proformaPV = p.id_proformaPV), 0), 2) AS `Total Venta`,
           ROUND(IFNULL((SELECT SUM(d.monto_descuento) FROM detalle_proformas_pv d WHERE d.id_cliente_ws = p.id_cliente_ws AND d.id_proformaPV = p.id_proformaPV), 0), 2) AS `Descuentos`,
           ROUND(IFNULL((SELECT SUM(d.monto_impuesto) FROM detalle_proformas_pv d WHERE d.id_cliente_ws = p.id_cliente_ws AND d.id_proformaPV = p.id_proformaPV), 0), 2) AS `Impuestos`,
           ROUND(a10_total_proforma(p.id_cliente_ws, p.id_proformaPV), 2) AS `Total Comprobante`,
           p.estado AS `Estado`, p.id_facturaPV AS `N° Factura`, p.usuario AS `Usuario`
      FROM proformas_pv p
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = p.id_condicion_venta
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.estado IN ('GUARDADA', 'FACTURADA')
       AND p.fecha_emision >= v_ini AND p.fecha_emision < DATE_ADD(v_fin, INTERVAL 1 DAY)
       AND (IFNULL(p_condicion_venta, '-') IN ('-', '') OR p.id_condicion_venta = p_condicion_venta)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR p.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR p.cliente LIKE CONCAT('%', p_filtro, '%')
            OR p.identificacion_cliente LIKE CONCAT('%', p_filtro, '%')
            OR EXISTS (SELECT 1 FROM detalle_proformas_pv d WHERE d.id_cliente_ws = p.id_cliente_ws AND d.id_proformaPV = p.id_proformaPV
                        AND d.codigo_producto LIKE CONCAT('%', p_filtro, '%')))
       AND (IFNULL(v_rol, '') IN ('01', '02') OR p.usuario = p_usuario)
     ORDER BY p.id_proformaPV DESC;
END $$

-- The proformas of the last 30 days, with the same columns.
DROP PROCEDURE IF EXISTS SelecthistoricoProformas $$
CREATE PROCEDURE SelecthistoricoProformas(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL SelecthistoricoProformasConFiltros(p_id_cliente_ws, DATE_FORMAT(DATE_SUB(CURDATE(), INTERVAL 30 DAY), '%d/%m/%Y'),
                                            DATE_FORMAT(CURDATE(), '%d/%m/%Y'), '-', '-', '', p_usuario);
END $$

-- ---------------------------------------------------------------------------------------------
-- Conversion into an invoice.
-- ---------------------------------------------------------------------------------------------

-- Makes an open invoice (a07's facturas_pv, TEMPORAL) of an emitted proforma at the location,
-- branch and terminal given, with its customer, conditions, currency and lines as quoted, and marks
-- the proforma FACTURADA. Answers the invoice number; a proforma already converted answers its
-- invoice. A proforma that does not exist, has no lines or was not emitted is refused (fault).
DROP PROCEDURE IF EXISTS ProcesoConvertirProformaFacturaPV $$
CREATE PROCEDURE ProcesoConvertirProformaFacturaPV(IN p_id_cliente_ws INT, IN p_id_proformaPV INT, IN p_nom_localizacion VARCHAR(100),
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_factura INT;

    SELECT estado, id_facturaPV INTO v_estado, v_factura FROM proformas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    IF v_estado = 'FACTURADA' THEN
        SELECT CAST(v_factura AS CHAR) AS id_facturaPV; LEAVE proc;
    END IF;
    IF v_estado IS NULL THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'La proforma no existe.';
    END IF;
    IF v_estado <> 'GUARDADA' THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'La proforma no ha sido emitida.';
    END IF;
    IF NOT EXISTS (SELECT 1 FROM detalle_proformas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV) THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'La proforma no tiene productos.';
    END IF;

    INSERT INTO facturas_pv (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, id_tipo_identificacion, identificacion_cliente,
                             cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones,
                             codigo_afiliado, codigo_actividad, estado, usuario, fecha_creacion)
    SELECT p.id_cliente_ws, IFNULL(NULLIF(p_sucursal, ''), p.sucursal), IFNULL(NULLIF(p_nro_terminal, ''), p.nro_terminal),
           IFNULL(NULLIF(p_nom_localizacion, ''), p.nom_localizacion), p.id_tipo_identificacion, p.identificacion_cliente,
           p.cliente, p.id_condicion_venta, p.plazo_credito, p.id_medio_pago, p.id_moneda, p.tipo_cambio, p.observaciones,
           p.codigo_afiliado, p.codigo_actividad, 'TEMPORAL', IFNULL(p_usuario, p.usuario), NOW()
      FROM proformas_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_proformaPV = p_id_proformaPV;
    SET v_factura = LAST_INSERT_ID();

    INSERT INTO detalle_facturas_pv (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto, nom_localizacion, unidad,
                                     codigo_cabys, cantidad, precio_unitario, precio_ingresado, descuento_producto, descuento_factura,
                                     codigo_tarifa_iva, tarifa_impuesto, exento, exonerado, exoneracion_tipo, exoneracion_autorizacion,
                                     exoneracion_institucion, exoneracion_porcentaje, exoneracion_fecha, monto_total, monto_descuento,
                                     subtotal, monto_impuesto, monto_exonerado, monto_total_linea, usuario, fecha)
    SELECT d.id_cliente_ws, v_factura, d.linea, d.codigo_producto, d.descripcion_producto, d.nom_localizacion, d.unidad,
           d.codigo_cabys, d.cantidad, d.precio_unitario, d.precio_ingresado, d.descuento_producto, d.descuento_factura,
           d.codigo_tarifa_iva, d.tarifa_impuesto, d.exento, d.exonerado, d.exoneracion_tipo, d.exoneracion_autorizacion,
           d.exoneracion_institucion, d.exoneracion_porcentaje, d.exoneracion_fecha, d.monto_total, d.monto_descuento,
           d.subtotal, d.monto_impuesto, d.monto_exonerado, d.monto_total_linea, IFNULL(p_usuario, d.usuario), NOW()
      FROM detalle_proformas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_proformaPV = p_id_proformaPV
     ORDER BY d.linea;

    UPDATE proformas_pv SET estado = 'FACTURADA', id_facturaPV = v_factura, fecha_facturada = NOW(), fecha_modifica = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND id_proformaPV = p_id_proformaPV;
    SELECT CAST(v_factura AS CHAR) AS id_facturaPV;
END $$

DELIMITER ;
