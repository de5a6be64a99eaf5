-- Stand-in for the remote service FentabexToolsService, area A11 (purchases): the purchase invoice
-- being built (header, lines with the products' taxes), its totals, saving it, its payments and
-- their reversal, viewing it, the purchase history; and, for the supplier file (A02), the
-- supplier's account statement and the payments made from it. Stock: a purchase line adds its
-- quantity to the product at the location (productos_pv of a07_ventas.sql) as it is written, and
-- removing the line (or dropping the unsaved invoice) takes it off again. Idempotent.
USE fentabexws;

-- A purchase invoice is opened empty (TEMPORAL) when the purchase screen opens, gets its lines and
-- is saved (GUARDADA) with Emitir; payments bring what is pending to 0. consecutivoMH is the tax
-- authority's key once the purchase is sent to it ('0' before); clave_recepcion_hacienda and
-- clave_factura_proveedor belong to a supplier's electronic invoice received and confirmed.
CREATE TABLE IF NOT EXISTS facturas_compra (
    id_facturaPV INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '001',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '00001',
    nom_localizacion VARCHAR(100) NOT NULL,
    consecutivoMH VARCHAR(60) NOT NULL DEFAULT '0',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_cliente VARCHAR(20) NOT NULL DEFAULT '',
    cliente VARCHAR(300) NOT NULL DEFAULT '',
    id_condicion_venta VARCHAR(2) NOT NULL DEFAULT '01',
    plazo_credito INT NOT NULL DEFAULT 0,  -- SelectPlazoCredito's code (0 no aplica, months or 100-103 days)
    id_medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    tipo_documento_recepcion VARCHAR(3) NOT NULL DEFAULT 'FC',
    recepcion_condicion_impuesto VARCHAR(2) NOT NULL DEFAULT '',
    recepcion_porcentaje_acreditacion DECIMAL(9,2) NOT NULL DEFAULT 0,
    clave_recepcion_hacienda VARCHAR(60) NOT NULL DEFAULT '0',
    clave_factura_proveedor VARCHAR(60) NOT NULL DEFAULT '0',
    estado VARCHAR(20) NOT NULL DEFAULT 'TEMPORAL',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_emision DATETIME NULL,
    fecha_modifica DATETIME NULL,
    KEY ix_facturas_compra (id_cliente_ws, estado, fecha_emision)
);

CREATE TABLE IF NOT EXISTS detalle_facturas_compra (
    id_cliente_ws INT NOT NULL,
    id_facturaPV INT NOT NULL,
    linea INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    unidad VARCHAR(20) NOT NULL DEFAULT 'Unid',
    cantidad DECIMAL(18,3) NOT NULL,
    precio_compra DECIMAL(18,5) NOT NULL,
    descuento DECIMAL(9,3) NOT NULL DEFAULT 0,
    codigo_tarifa_iva VARCHAR(2) NOT NULL DEFAULT '',
    tarifa_impuesto DECIMAL(9,3) NOT NULL DEFAULT 0,
    monto_total DECIMAL(18,5) NOT NULL,
    monto_descuento DECIMAL(18,5) NOT NULL,
    subtotal DECIMAL(18,5) NOT NULL,
    monto_impuesto DECIMAL(18,5) NOT NULL,
    monto_total_linea DECIMAL(18,5) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV, linea)
);

-- Payments of a purchase. monto is what was applied (in the invoice's currency); monto_pendiente
-- what was left after it. A reversal is a row of the negative amount pointing at the payment it
-- reverses, which is marked reversado = 1.
CREATE TABLE IF NOT EXISTS pagos_facturas_compra (
    id_pago INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_facturaPV INT NOT NULL,
    nom_formaPago VARCHAR(100) NOT NULL,
    monto DECIMAL(18,5) NOT NULL,
    monto_pendiente DECIMAL(18,5) NOT NULL,
    id_moneda VARCHAR(5) NOT NULL,
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '',
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    id_pago_reversado INT NULL,
    reversado TINYINT NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    KEY ix_pagos_compra (id_cliente_ws, id_facturaPV)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Amounts of a purchase
-- ---------------------------------------------------------------------------------------------

DROP FUNCTION IF EXISTS a11_total_compra $$
CREATE FUNCTION a11_total_compra(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.monto_total_linea) FROM detalle_facturas_compra d
                    WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV), 0);
END $$

DROP FUNCTION IF EXISTS a11_pagado_compra $$
CREATE FUNCTION a11_pagado_compra(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(p.monto) FROM pagos_facturas_compra p
                    WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV), 0);
END $$

-- The supplier's credit notes on the purchase lower what is owed, its debit notes raise it
-- (a14_nc_nd_proveedores.sql; until those tables exist there are none).
DROP FUNCTION IF EXISTS a11_notas_compra $$
CREATE FUNCTION a11_notas_compra(p_id_cliente_ws INT, p_id_facturaPV INT, p_tipo VARCHAR(2)) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    DECLARE v_total DECIMAL(18,5) DEFAULT 0;
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S02' SET v_total = 0;
    SELECT IFNULL(SUM(a14_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota)), 0) INTO v_total
      FROM notas_proveedores n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = p_tipo AND n.estado = 'GUARDADA';
    RETURN v_total;
END $$

DROP FUNCTION IF EXISTS a11_pendiente_compra $$
CREATE FUNCTION a11_pendiente_compra(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN GREATEST(ROUND(a11_total_compra(p_id_cliente_ws, p_id_facturaPV), 2)
                    + ROUND(a11_notas_compra(p_id_cliente_ws, p_id_facturaPV, 'ND'), 2)
                    - ROUND(a11_notas_compra(p_id_cliente_ws, p_id_facturaPV, 'NC'), 2)
                    - ROUND(a11_pagado_compra(p_id_cliente_ws, p_id_facturaPV), 2), 0);
END $$

-- The VAT rate of a product (its active tax 01), and the rate's code.
DROP FUNCTION IF EXISTS a11_tarifa_producto $$
CREATE FUNCTION a11_tarifa_producto(p_id_cliente_ws INT, p_codigo VARCHAR(50)) RETURNS DECIMAL(9,3)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT t.porcentaje FROM productos_pv_impuestos i
                     JOIN tarifas_iva t ON t.codigo_tarifa_iva = i.codigo_tarifa_iva
                    WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo
                      AND i.id_impuesto = '01' AND i.activo = 'S' LIMIT 1), 0);
END $$

-- ---------------------------------------------------------------------------------------------
-- The purchase being built
-- ---------------------------------------------------------------------------------------------

-- id_facturaPV 0 opens a new purchase (TEMPORAL) and answers its number. A number with isguardado
-- 'S' saves the header (supplier, conditions, currency) as GUARDADA and answers 0; a purchase with
-- no lines, or one that is not the caller's, answers -1.
DROP PROCEDURE IF EXISTS ProcesoFacturasCompra $$
CREATE PROCEDURE ProcesoFacturasCompra(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_consecutivoMH VARCHAR(60),
    IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300),
    IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(1),
    IN p_codigo_actividad VARCHAR(10), IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_tipo_doc VARCHAR(3) DEFAULT 'FC';
    DECLARE v_cond VARCHAR(2) DEFAULT '';
    DECLARE v_porc DECIMAL(9,2) DEFAULT 0;
    IF IFNULL(p_id_facturaPV, 0) = 0 THEN
        INSERT INTO facturas_compra (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, usuario, fecha_creacion)
        VALUES (p_id_cliente_ws, IFNULL(p_sucursal, '001'), IFNULL(p_nro_terminal, '00001'), p_nom_localizacion, IFNULL(p_usuario, ''), NOW());
        SELECT LAST_INSERT_ID() AS id_facturaPV;
    ELSEIF NOT EXISTS (SELECT 1 FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV)
           OR NOT EXISTS (SELECT 1 FROM detalle_facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV) THEN
        SELECT -1 AS resultado;
    ELSE
        -- A registered supplier brings how its documents are received (expense or purchase).
        SELECT pv.tipodocumentosrecepcion, pv.recepcion_gasto_condicion_impuesto, pv.recepcion_gasto_porcentaje_acreditacion
          INTO v_tipo_doc, v_cond, v_porc
          FROM proveedores pv
         WHERE pv.id_cliente_ws = p_id_cliente_ws AND pv.cedula = p_identificacion
         ORDER BY pv.activo DESC LIMIT 1;
        UPDATE facturas_compra
           SET id_tipo_identificacion = IFNULL(p_id_tipo_identificacion, ''), identificacion_cliente = IFNULL(p_identificacion, ''),
               cliente = IFNULL(p_cliente, ''), id_condicion_venta = IFNULL(p_id_condicion_venta, '01'),
               plazo_credito = IF(p_id_condicion_venta = '02', IFNULL(p_plazo_credito, 0), 0),
               id_medio_pago = IFNULL(p_id_medio_pago, '01'), id_moneda = IFNULL(p_id_moneda, 'CRC'),
               tipo_cambio = IF(IFNULL(p_tipo_cambio, 0) = 0, 1, p_tipo_cambio), observaciones = IFNULL(p_observaciones, ''),
               codigo_actividad = IFNULL(p_codigo_actividad, ''),
               tipo_documento_recepcion = IF(v_tipo_doc = 'G', 'G', 'FC'),
               recepcion_condicion_impuesto = IF(v_tipo_doc = 'G', IFNULL(v_cond, ''), ''),
               recepcion_porcentaje_acreditacion = IF(v_tipo_doc = 'G', IFNULL(v_porc, 0), 0),
               fecha_emision = IFNULL(fecha_emision, NOW()), estado = 'GUARDADA', fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SELECT 0 AS resultado;
    END IF;
END $$

-- Adds a product to the purchase at the price paid, with its discount % and the product's VAT; the
-- product must exist at the location. The same product again adds to its line (price and
-- discount as now typed). The quantity enters the location's stock and the price paid becomes the
-- product's purchase price (its sale price follows when the product says so).
DROP PROCEDURE IF EXISTS ProcesoDetalleFacturasCompra $$
CREATE PROCEDURE ProcesoDetalleFacturasCompra(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_precio DECIMAL(18,5), IN p_descuento DECIMAL(9,3),
    IN p_cod_proveedor VARCHAR(50), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_linea INT;
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_unidad VARCHAR(20);
    DECLARE v_tarifa DECIMAL(9,3);
    DECLARE v_codigo_tarifa VARCHAR(2);
    DECLARE v_estado VARCHAR(20);
    DECLARE v_compra_ant, v_venta_ant, v_venta, v_venta2, v_venta3 DECIMAL(18,5);
    SELECT estado INTO v_estado FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    SELECT p.nom_producto, p.id_unidadmedidapv INTO v_nombre, v_unidad FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = p_codigo_producto AND p.nom_localizacion = p_nom_localizacion;
    IF v_estado IS NULL THEN
        SELECT 'La factura de compra no existe.' AS msg;
    ELSEIF v_nombre IS NULL THEN
        SELECT CONCAT('El producto ', p_codigo_producto, ' no existe en la localización ', p_nom_localizacion, '.') AS msg;
    ELSEIF IFNULL(p_cant, 0) <= 0 THEN
        SELECT 'La cantidad debe ser mayor a cero.' AS msg;
    ELSEIF IFNULL(p_precio, 0) < 0 OR IFNULL(p_descuento, 0) < 0 OR IFNULL(p_descuento, 0) > 100 THEN
        SELECT 'El precio o el descuento no son válidos.' AS msg;
    ELSEIF EXISTS (SELECT 1 FROM pagos_facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV) THEN
        SELECT 'La factura de compra ya tiene pagos; no se pueden agregar productos.' AS msg;
    ELSE
        SET v_tarifa = a11_tarifa_producto(p_id_cliente_ws, p_codigo_producto);
        SET v_codigo_tarifa = IFNULL((SELECT i.codigo_tarifa_iva FROM productos_pv_impuestos i
                                       WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo_producto
                                         AND i.id_impuesto = '01' AND i.activo = 'S' LIMIT 1), '');
        SELECT d.linea INTO v_linea FROM detalle_facturas_compra d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
           AND d.codigo_producto = p_codigo_producto AND d.nom_localizacion = p_nom_localizacion LIMIT 1;
        IF v_linea IS NULL THEN
            SET v_linea = IFNULL((SELECT MAX(d.linea) FROM detalle_facturas_compra d
                                   WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV), 0) + 1;
            INSERT INTO detalle_facturas_compra (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto,
                nom_localizacion, unidad, cantidad, precio_compra, descuento, codigo_tarifa_iva, tarifa_impuesto,
                monto_total, monto_descuento, subtotal, monto_impuesto, monto_total_linea, usuario, fecha)
            VALUES (p_id_cliente_ws, p_id_facturaPV, v_linea, p_codigo_producto, v_nombre, p_nom_localizacion, IFNULL(NULLIF(v_unidad, ''), 'Unid'),
                    p_cant, p_precio, IFNULL(p_descuento, 0), v_codigo_tarifa, v_tarifa, 0, 0, 0, 0, 0, IFNULL(p_usuario, ''), NOW());
        ELSE
            UPDATE detalle_facturas_compra
               SET cantidad = cantidad + p_cant, precio_compra = p_precio, descuento = IFNULL(p_descuento, 0),
                   codigo_tarifa_iva = v_codigo_tarifa, tarifa_impuesto = v_tarifa, usuario = IFNULL(p_usuario, ''), fecha = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
        END IF;
        UPDATE detalle_facturas_compra
           SET monto_total = ROUND(cantidad * precio_compra, 5),
               monto_descuento = ROUND(cantidad * precio_compra * descuento / 100, 5),
               subtotal = ROUND(cantidad * precio_compra * (1 - descuento / 100), 5),
               monto_impuesto = ROUND(cantidad * precio_compra * (1 - descuento / 100) * tarifa_impuesto / 100, 5)
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
        UPDATE detalle_facturas_compra SET monto_total_linea = subtotal + monto_impuesto
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;

        -- The price change goes to the product's price history (a03_productos.sql).
        SELECT precio_compra, precio_venta, precio_venta2, precio_venta3 INTO v_compra_ant, v_venta_ant, v_venta2, v_venta3
          FROM productos_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
        UPDATE productos_pv
           SET existencia_actual = existencia_actual + p_cant,
               precio_compra = p_precio,
               precio_venta = IF(actualizar_precioconcompra IN ('S', '1', 'True') AND utilidad_porcentual > 0,
                                 ROUND(p_precio * (1 + utilidad_porcentual / 100), 5), precio_venta),
               usuario = IFNULL(p_usuario, usuario), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
        SELECT precio_venta INTO v_venta FROM productos_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
        CALL a03_registrar_cambio_precio(p_id_cliente_ws, p_codigo_producto, p_nom_localizacion, v_compra_ant, p_precio,
                                         v_venta_ant, v_venta, v_venta2, v_venta2, v_venta3, v_venta3, 'FACTURA COMPRA', p_usuario);
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Removes a product's line from a purchase that has no payments yet; its quantity leaves the stock.
DROP PROCEDURE IF EXISTS EliminarLineaFacturaCompras $$
CREATE PROCEDURE EliminarLineaFacturaCompras(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,3);
    SELECT d.linea, d.cantidad INTO v_linea, v_cantidad FROM detalle_facturas_compra d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
       AND d.codigo_producto = p_codigo_producto AND d.nom_localizacion = p_nom_localizacion LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT CONCAT('El producto ', p_codigo_producto, ' no está en la factura de compra.') AS msg;
    ELSEIF EXISTS (SELECT 1 FROM pagos_facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV) THEN
        SELECT 'La factura de compra ya tiene pagos; no se pueden quitar productos.' AS msg;
    ELSE
        DELETE FROM detalle_facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
        UPDATE productos_pv SET existencia_actual = existencia_actual - v_cantidad, fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Drops a purchase that was never saved, with its lines (their quantities leave the stock).
DROP PROCEDURE IF EXISTS EliminarFacturaTemporalCompra $$
CREATE PROCEDURE EliminarFacturaTemporalCompra(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    IF EXISTS (SELECT 1 FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'TEMPORAL') THEN
        UPDATE productos_pv p
          JOIN (SELECT d.codigo_producto, d.nom_localizacion, SUM(d.cantidad) AS cantidad FROM detalle_facturas_compra d
                 WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
                 GROUP BY d.codigo_producto, d.nom_localizacion) x
            ON x.codigo_producto = p.codigo_producto AND x.nom_localizacion = p.nom_localizacion
           SET p.existencia_actual = p.existencia_actual - x.cantidad, p.fecha = NOW()
         WHERE p.id_cliente_ws = p_id_cliente_ws;
        DELETE FROM detalle_facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        DELETE FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SELECT 'EXITO' AS msg;
    ELSE
        SELECT 'La factura de compra no existe o ya fue guardada.' AS msg;
    END IF;
END $$

-- The lines of a purchase (frmFacturaCompra reads columns 1 code, 3 quantity, 4 price, 6 discount).
DROP PROCEDURE IF EXISTS SelectProductosFacturCompraGrid $$
CREATE PROCEDURE SelectProductosFacturCompraGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT d.linea AS `Línea`, d.codigo_producto AS `Código`, d.descripcion_producto AS `Descripción`,
           d.cantidad AS `Cantidad`, d.precio_compra AS `Precio Compra`, d.unidad AS `Unidad`,
           d.descuento AS `% Descuento`, ROUND(d.monto_descuento, 2) AS `Monto Descuento`, ROUND(d.subtotal, 2) AS `Subtotal`,
           d.tarifa_impuesto AS `% Impuesto`, ROUND(d.monto_impuesto, 2) AS `Impuesto`, ROUND(d.monto_total_linea, 2) AS `Total`
      FROM detalle_facturas_compra d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_num_documento
     ORDER BY d.linea;
END $$

-- The totals of a purchase ('0' while it has no lines).
DROP PROCEDURE IF EXISTS SelectfacturaCompratotales $$
CREATE PROCEDURE SelectfacturaCompratotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total), 2)) AS SUBTOTAL,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_descuento), 2)) AS MONDESCUENTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.subtotal), 2)) AS SUBTOTALDESC,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_impuesto), 2)) AS MONIMPUESTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total_linea), 2)) AS TOTALFINAL
      FROM detalle_facturas_compra d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_num_documento;
END $$

-- ---------------------------------------------------------------------------------------------
-- Payments
-- ---------------------------------------------------------------------------------------------

-- Pays (part of) a purchase: total_ultimo_abonado is applied, never more than what is pending;
-- answers what is left. Used by the purchase's payment dialog and by the supplier's statement.
DROP PROCEDURE IF EXISTS ProcesoPagoFacturaProveedores $$
CREATE PROCEDURE ProcesoPagoFacturaProveedores(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_tipo_identificacion VARCHAR(2),
    IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100),
    IN p_nom_formaPago VARCHAR(100), IN p_cliente VARCHAR(300), IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT,
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_total_comprobante DECIMAL(18,5),
    IN p_total_pendiente DECIMAL(18,5), IN p_total_ultimo_abonado DECIMAL(18,5), IN p_observaciones VARCHAR(500),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_pendiente DECIMAL(18,5);
    DECLARE v_monto DECIMAL(18,5);
    DECLARE v_moneda VARCHAR(5);
    DECLARE v_tc DECIMAL(18,5);
    IF NOT EXISTS (SELECT 1 FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'GUARDADA') THEN
        SELECT NULL AS total_pendiente, 'La factura de compra no existe o no ha sido guardada.' AS ErrorMessage;
    ELSE
        SELECT id_moneda, tipo_cambio INTO v_moneda, v_tc FROM facturas_compra
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SET v_pendiente = a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV);
        SET v_monto = LEAST(GREATEST(IFNULL(p_total_ultimo_abonado, 0), 0), v_pendiente);
        IF v_monto > 0 THEN
            INSERT INTO pagos_facturas_compra (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                               observaciones, sucursal, nro_terminal, nom_localizacion, usuario, fecha)
            VALUES (p_id_cliente_ws, p_id_facturaPV, IFNULL(p_nom_formaPago, ''), v_monto, v_pendiente - v_monto, v_moneda, v_tc,
                    IFNULL(p_observaciones, ''), IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''),
                    IFNULL(p_usuario, ''), NOW());
        END IF;
        SELECT a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV) AS total_pendiente,
               a11_pagado_compra(p_id_cliente_ws, p_id_facturaPV) AS total_abonado, v_monto AS monto_aplicado, '' AS ErrorMessage;
    END IF;
END $$

-- Reverses one payment of a purchase: a row of the negative amount, the payment marked reversed.
DROP PROCEDURE IF EXISTS ProcesoReversarPagoFacturaProveedor $$
CREATE PROCEDURE ProcesoReversarPagoFacturaProveedor(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_pago INT,
    IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_nom_formaPago VARCHAR(100), IN p_cliente VARCHAR(300), IN p_id_condicion_venta VARCHAR(2),
    IN p_plazo_credito INT, IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_total_comprobante DECIMAL(18,5),
    IN p_total_pendiente DECIMAL(18,5), IN p_total_pago_reversar DECIMAL(18,5), IN p_observaciones VARCHAR(500),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_monto DECIMAL(18,5);
    DECLARE v_reversado TINYINT;
    DECLARE v_forma VARCHAR(100);
    SELECT monto, reversado, nom_formaPago INTO v_monto, v_reversado, v_forma FROM pagos_facturas_compra
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND id_pago = p_id_pago;
    IF v_monto IS NULL THEN
        SELECT 'El pago indicado no existe en esta factura de compra.' AS ErrorMessage;
    ELSEIF v_monto <= 0 OR v_reversado = 1 THEN
        SELECT 'El pago ya fue reversado.' AS ErrorMessage;
    ELSE
        UPDATE pagos_facturas_compra SET reversado = 1
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND id_pago = p_id_pago;
        INSERT INTO pagos_facturas_compra (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                           observaciones, sucursal, nro_terminal, nom_localizacion, id_pago_reversado, usuario, fecha)
        SELECT p.id_cliente_ws, p.id_facturaPV, v_forma, -v_monto, a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV) + v_monto,
               p.id_moneda, p.tipo_cambio, IFNULL(p_observaciones, CONCAT('REVERSO PAGO NRO: ', p_id_pago)),
               IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''), p_id_pago, IFNULL(p_usuario, ''), NOW()
          FROM pagos_facturas_compra p
         WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV AND p.id_pago = p_id_pago;
        SELECT '' AS ErrorMessage, a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV) AS total_pendiente;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectHistoricosPagosProveedores $$
CREATE PROCEDURE SelectHistoricosPagosProveedores(IN p_id_cliente_ws INT, IN p_num_documento INT)
BEGIN
    SELECT p.id_pago AS `Id Pago`, DATE_FORMAT(p.fecha, '%d/%m/%Y %H:%i') AS `Fecha`, p.nom_formaPago AS `Medio Pago`,
           ROUND(p.monto, 2) AS `Monto Abono / Pago`, ROUND(p.monto_pendiente, 2) AS `Pendiente`, p.id_moneda AS `Moneda`,
           IF(p.reversado = 1, 'REVERSADO', '') AS `Estado`, p.observaciones AS `Observaciones`, p.usuario AS `Usuario`
      FROM pagos_facturas_compra p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_num_documento
     ORDER BY p.id_pago;
END $$

-- ---------------------------------------------------------------------------------------------
-- Viewing a purchase, the history
-- ---------------------------------------------------------------------------------------------

-- Table 0: the purchase; table 1: the supplier's e-mail; table 2: its balance (paid, last payment,
-- credit and debit notes).
DROP PROCEDURE IF EXISTS SelecttraerDatosVerFacturacompra $$
CREATE PROCEDURE SelecttraerDatosVerFacturacompra(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `N° Terminal`, f.nom_localizacion AS `Localización`, f.cliente AS `Clientes`,
           f.identificacion_cliente AS `N° Identificación`, f.id_tipo_identificacion, f.id_condicion_venta, f.plazo_credito,
           f.id_medio_pago, f.id_moneda AS `Monedas`, f.observaciones AS `Observaciones`, f.tipo_cambio AS `Tipo de Cambio`,
           ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total de Comprobante`,
           ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Pendiente de Pago`,
           ROUND(a11_pagado_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total abonado`,
           DATE_FORMAT(IFNULL(f.fecha_emision, f.fecha_creacion), '%d/%m/%Y %H:%i') AS `Fechas Creación`,
           DATE_FORMAT(a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito), '%d/%m/%Y') AS `Fecha Pago`,
           IF(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) > 0,
              DATEDIFF(CURDATE(), a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito)), 0) AS `Dias de Atraso.`,
           f.tipo_documento_recepcion AS `Tipo Documento Recepcion`,
           f.recepcion_condicion_impuesto AS `Recepcion Gasto Condicion Impuesto`,
           f.recepcion_porcentaje_acreditacion AS `Recepcion Gasto Porcentaje Acreditacion`,
           f.clave_recepcion_hacienda AS `Clave Recepcion Hacienda`, f.clave_factura_proveedor AS `Clave Factura Proveedor`,
           f.codigo_actividad, f.estado, f.usuario AS `Usuario`
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
    SELECT IFNULL((SELECT pv.email FROM proveedores pv JOIN facturas_compra f ON f.identificacion_cliente = pv.cedula
                    WHERE pv.id_cliente_ws = p_id_cliente_ws AND f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV
                    ORDER BY pv.activo DESC LIMIT 1), '') AS correo;
    SELECT ROUND(a11_total_compra(p_id_cliente_ws, p_id_facturaPV) - a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV), 2) AS balancePagado,
           ROUND(IFNULL((SELECT p.monto FROM pagos_facturas_compra p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV
                          ORDER BY p.id_pago DESC LIMIT 1), 0), 2) AS ultimoabono,
           ROUND(a11_notas_compra(p_id_cliente_ws, p_id_facturaPV, 'NC'), 2) AS conNC,
           a14_cantidad_notas(p_id_cliente_ws, p_id_facturaPV, 'NC') AS cantNCs,
           a14_cantidad_notas(p_id_cliente_ws, p_id_facturaPV, 'ND') AS cantNDs,
           ROUND(a11_notas_compra(p_id_cliente_ws, p_id_facturaPV, 'ND'), 2) AS conND,
           ROUND(a11_pagado_compra(p_id_cliente_ws, p_id_facturaPV), 2) AS totalabono,
           ROUND(a11_pendiente_compra(p_id_cliente_ws, p_id_facturaPV), 2) AS totalpendiente;
END $$

-- The saved purchases for the history: table 0 the rows (columns 0 number, 2 branch, 3 terminal,
-- 4 location are read by position), tables 1-5 the sums, table 6 how many. Dates come as
-- dd/MM/yyyy; a condition or currency '-' (or empty) means any; the product code filter keeps the
-- purchases with a line of a product whose code contains it.
DROP PROCEDURE IF EXISTS a11_historico_compras $$
CREATE PROCEDURE a11_historico_compras(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_condicion VARCHAR(5),
    IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_historico_compras;
    CREATE TEMPORARY TABLE tmp_historico_compras AS
        SELECT f.id_facturaPV AS `N° Factura`, DATE_FORMAT(f.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`,
               f.sucursal AS `Sucursal`, f.nro_terminal AS `N° Terminal`, f.nom_localizacion AS `Localización`,
               f.cliente AS `Proveedor`, f.identificacion_cliente AS `Identificación`,
               IF(f.id_condicion_venta = '02', 'Crédito', 'Contado') AS `Condición`, f.id_moneda AS `Moneda`,
               f.tipo_cambio AS `Tipo de Cambio`,
               (SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Subtotal`,
               (SELECT ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Descuento`,
               (SELECT ROUND(IFNULL(SUM(d.subtotal), 0), 2) FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Neto`,
               (SELECT ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Impuesto`,
               ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total`,
               ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Pendiente`,
               f.usuario AS `Usuario`
          FROM facturas_compra f
         WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
           AND DATE(f.fecha_emision) BETWEEN p_desde AND p_hasta
           AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR f.id_condicion_venta = p_condicion)
           AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR f.id_moneda = p_moneda)
           AND (IFNULL(p_codigo, '') = ''
                OR EXISTS (SELECT 1 FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws
                              AND d.id_facturaPV = f.id_facturaPV AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')));
    SELECT * FROM tmp_historico_compras ORDER BY `N° Factura` DESC;
    SELECT IFNULL(SUM(`Subtotal` * `Tipo de Cambio`), 0) AS TotalVenta FROM tmp_historico_compras;
    SELECT IFNULL(SUM(`Descuento` * `Tipo de Cambio`), 0) AS TotalDescuento FROM tmp_historico_compras;
    SELECT IFNULL(SUM(`Neto` * `Tipo de Cambio`), 0) AS TotalVentaNeta FROM tmp_historico_compras;
    SELECT IFNULL(SUM(`Impuesto` * `Tipo de Cambio`), 0) AS TotalImpuestos FROM tmp_historico_compras;
    SELECT IFNULL(SUM(`Total` * `Tipo de Cambio`), 0) AS TotalComprobante FROM tmp_historico_compras;
    SELECT COUNT(*) AS CantVenta FROM tmp_historico_compras;
    DROP TEMPORARY TABLE IF EXISTS tmp_historico_compras;
END $$

-- The history as it opens: the purchases of the last 30 days.
DROP PROCEDURE IF EXISTS SelecthistoricoComprasIni $$
CREATE PROCEDURE SelecthistoricoComprasIni(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL a11_historico_compras(p_id_cliente_ws, DATE_SUB(CURDATE(), INTERVAL 30 DAY), CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoCompras $$
CREATE PROCEDURE SelecthistoricoCompras(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    CALL a11_historico_compras(p_id_cliente_ws, STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'),
                               p_condicion, p_moneda, p_codigo);
END $$

-- ---------------------------------------------------------------------------------------------
-- The supplier's account statement (supplier file, A02)
-- ---------------------------------------------------------------------------------------------

-- The supplier's saved purchases that still owe something. Table 0: the total pending in local
-- currency; table 1: one row per purchase, amounts in local currency (the screen divides by
-- tipo_cambio to pay in the purchase's own), total_comprobante in the purchase's currency.
DROP PROCEDURE IF EXISTS SelectEstadosCuentasProveedoresPV $$
CREATE PROCEDURE SelectEstadosCuentasProveedoresPV(IN p_id_cliente_ws INT, IN p_identificacion VARCHAR(20))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_estado_cuenta_proveedor;
    CREATE TEMPORARY TABLE tmp_estado_cuenta_proveedor AS
        SELECT f.id_facturaPV,
               ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV) * f.tipo_cambio, 2) AS monto_total,
               ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) * f.tipo_cambio, 2) AS monto_pendiente,
               f.id_moneda,
               IFNULL((SELECT p.monto FROM pagos_facturas_compra p
                        WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV AND p.monto > 0
                        ORDER BY p.id_pago DESC LIMIT 1), 0) AS ultimo_abono,
               DATE_FORMAT(f.fecha_emision, '%d/%m/%Y') AS fecha_emision,
               GREATEST(DATEDIFF(CURDATE(), a01_vence_plazo(f.fecha_emision, f.plazo_credito)), 0) AS dias_vencidos,
               f.cliente, f.identificacion_cliente,
               a11_pagado_compra(f.id_cliente_ws, f.id_facturaPV) AS monto_abonado,
               f.id_cliente_ws, f.id_condicion_venta, f.plazo_credito, f.tipo_cambio,
               a11_total_compra(f.id_cliente_ws, f.id_facturaPV) AS total_comprobante
          FROM facturas_compra f
         WHERE f.id_cliente_ws = p_id_cliente_ws AND f.identificacion_cliente = p_identificacion
           AND f.estado = 'GUARDADA' AND a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) > 0;
    SELECT IFNULL(SUM(monto_pendiente), 0) AS monto_pendiente FROM tmp_estado_cuenta_proveedor;
    SELECT * FROM tmp_estado_cuenta_proveedor ORDER BY id_facturaPV;
    DROP TEMPORARY TABLE IF EXISTS tmp_estado_cuenta_proveedor;
END $$


-- ---------------------------------------------------------------------------------------------
-- Confirming to the tax authority the reception of a supplier's electronic document (purchase
-- invoice, or its credit/debit note): the document's key, issuer and amounts go to the reception
-- area (ProcesoDocumentoRecepcion, a19_recepcion.sql), whose row is the answer; the document keeps
-- the receiver's consecutive number. Only documents that came with the supplier's key (received
-- electronically) can be confirmed.
-- ---------------------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS ProcesoDocumentoRecepcionAutomatica $$
CREATE PROCEDURE ProcesoDocumentoRecepcionAutomatica(IN p_id_cliente_ws INT, IN p_nro_documento INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_tipo_documento VARCHAR(5), IN p_tipo_mensaje VARCHAR(5),
    IN p_mensaje VARCHAR(300), IN p_usuario_sucursal VARCHAR(5), IN p_usuario_terminal VARCHAR(10), IN p_usuario VARCHAR(50),
    IN p_fecha_emision VARCHAR(40), IN p_es_gasto TINYINT, IN p_condicion_impuesto VARCHAR(2), IN p_porcentaje DECIMAL(9,2))
BEGIN
    -- The contract's TipoDocumentoElectronico: 1 invoice, 2 ticket, 3 credit note, 4 debit note.
    DECLARE v_tipo VARCHAR(2) DEFAULT CASE TRIM(BOTH '"' FROM p_tipo_documento)
        WHEN '3' THEN '03' WHEN 'NOTACREDITOELECTRONICA' THEN '03' WHEN '4' THEN '02' WHEN 'NOTADEBITOELECTRONICA' THEN '02'
        WHEN '2' THEN '04' WHEN 'TIQUETEELECTRONICO' THEN '04' ELSE '01' END;
    DECLARE v_clave VARCHAR(60);
    DECLARE v_tipo_id, v_moneda VARCHAR(5);
    DECLARE v_id_emisor VARCHAR(20);
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_actividad VARCHAR(10);
    DECLARE v_tc DECIMAL(18,5);
    DECLARE v_fecha VARCHAR(40);
    DECLARE v_impuesto, v_total, v_gravado, v_exento, v_descuento, v_neto DECIMAL(18,5);

    IF v_tipo IN ('01', '04') THEN
        SELECT f.clave_factura_proveedor, f.id_tipo_identificacion, f.identificacion_cliente, f.cliente, f.id_moneda, f.tipo_cambio,
               f.codigo_actividad, DATE_FORMAT(IFNULL(f.fecha_emision, f.fecha_creacion), '%Y-%m-%dT%H:%i:%s-06:00')
          INTO v_clave, v_tipo_id, v_id_emisor, v_nombre, v_moneda, v_tc, v_actividad, v_fecha
          FROM facturas_compra f WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_nro_documento;
        SELECT IFNULL(SUM(d.monto_impuesto), 0), IFNULL(SUM(d.monto_total_linea), 0), IFNULL(SUM(IF(d.tarifa_impuesto > 0, d.monto_total, 0)), 0),
               IFNULL(SUM(IF(d.tarifa_impuesto > 0, 0, d.monto_total)), 0), IFNULL(SUM(d.monto_descuento), 0), IFNULL(SUM(d.subtotal), 0)
          INTO v_impuesto, v_total, v_gravado, v_exento, v_descuento, v_neto
          FROM detalle_facturas_compra d WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_nro_documento;
    ELSE
        SELECT n.clave_documento_proveedor, n.id_tipo_identificacion, n.identificacion_cliente, n.cliente, n.id_moneda, n.tipo_cambio,
               f.codigo_actividad, DATE_FORMAT(IFNULL(n.fecha_emision, n.fecha_creacion), '%Y-%m-%dT%H:%i:%s-06:00')
          INTO v_clave, v_tipo_id, v_id_emisor, v_nombre, v_moneda, v_tc, v_actividad, v_fecha
          FROM notas_proveedores n JOIN facturas_compra f ON f.id_cliente_ws = n.id_cliente_ws AND f.id_facturaPV = n.id_facturaPV
         WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = IF(v_tipo = '03', 'NC', 'ND') AND n.id_nota = p_nro_documento;
        SELECT IFNULL(SUM(d.monto_impuesto), 0), IFNULL(SUM(d.monto_total_linea), 0), IFNULL(SUM(IF(d.tarifa_impuesto > 0, d.monto_total, 0)), 0),
               IFNULL(SUM(IF(d.tarifa_impuesto > 0, 0, d.monto_total)), 0), IFNULL(SUM(d.monto_descuento), 0), IFNULL(SUM(d.subtotal), 0)
          INTO v_impuesto, v_total, v_gravado, v_exento, v_descuento, v_neto
          FROM detalle_notas_proveedores d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = IF(v_tipo = '03', 'NC', 'ND') AND d.id_nota = p_nro_documento;
    END IF;

    IF v_id_emisor IS NULL THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'El documento indicado no existe.';
    ELSEIF IFNULL(v_clave, '0') IN ('0', '') THEN
        SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'El documento no trae la clave del comprobante electrónico del proveedor; solo se confirma la recepción de documentos recibidos electrónicamente.';
    ELSE
        CALL ProcesoDocumentoRecepcion(p_id_cliente_ws, p_tipo_mensaje, p_mensaje, v_tipo, v_clave, v_tipo_id, v_id_emisor,
            v_impuesto, v_total, p_usuario, p_fecha_emision, p_usuario_sucursal, p_usuario_terminal, v_nombre, v_fecha,
            v_moneda, v_tc, v_gravado, 0, 0, v_exento, v_gravado, v_exento, v_gravado + v_exento, v_descuento, v_neto,
            v_actividad, p_es_gasto, p_condicion_impuesto, p_porcentaje, 0, 0, 0, 0);
        IF v_tipo IN ('01', '04') THEN
            UPDATE facturas_compra f
               SET f.clave_recepcion_hacienda = (SELECT r.consecutivo_receptor FROM recepcion_documentos r
                                                  WHERE r.id_cliente_ws = p_id_cliente_ws AND r.clave = v_clave ORDER BY r.id_recepcion DESC LIMIT 1)
             WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_nro_documento;
        ELSE
            UPDATE notas_proveedores n
               SET n.clave_recepcion_hacienda = (SELECT r.consecutivo_receptor FROM recepcion_documentos r
                                                  WHERE r.id_cliente_ws = p_id_cliente_ws AND r.clave = v_clave ORDER BY r.id_recepcion DESC LIMIT 1)
             WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = IF(v_tipo = '03', 'NC', 'ND') AND n.id_nota = p_nro_documento;
        END IF;
    END IF;
END $$

DELIMITER ;
