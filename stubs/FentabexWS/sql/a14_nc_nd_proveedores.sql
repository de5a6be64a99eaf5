-- Stand-in for the remote service FentabexToolsService, area A14 (credit and debit notes of
-- suppliers): a supplier's credit note (NC) on a purchase - the one that cancels the whole purchase
-- (motive 01) or a note with the lines typed -, its debit note (ND) on a purchase, and the debit
-- note that cancels a credit note; their lines, totals, the lists of documents that can still get
-- one, the histories and the reference data sent to the tax authority. A note's lines move stock
-- at the location as they are written: an NC line takes the goods off (they go back to the
-- supplier), an ND line adds them; removing the line or dropping the unsaved note undoes it. A
-- saved NC lowers what is owed on the purchase, a saved ND raises it (a11_pendiente_compra).
-- Idempotent.
USE fentabexws;

-- One table for both kinds (tipo_nota 'NC' / 'ND'), each numbered on its own per company.
-- clase: ANULACION (the whole purchase, or for an ND the whole credit note id_nc_referencia) or
-- PARCIAL (lines typed).
CREATE TABLE IF NOT EXISTS notas_proveedores (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    tipo_nota VARCHAR(2) NOT NULL,
    id_nota INT NOT NULL,
    id_facturaPV INT NOT NULL,
    id_nc_referencia INT NULL,
    clase VARCHAR(10) NOT NULL DEFAULT 'PARCIAL',
    sucursal VARCHAR(5) NOT NULL DEFAULT '001',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '00001',
    nom_localizacion VARCHAR(100) NOT NULL,
    consecutivoMH VARCHAR(60) NOT NULL DEFAULT '0',
    id_tipo_identificacion VARCHAR(2) NOT NULL DEFAULT '',
    identificacion_cliente VARCHAR(20) NOT NULL DEFAULT '',
    cliente VARCHAR(300) NOT NULL DEFAULT '',
    nom_formaPago VARCHAR(100) NOT NULL DEFAULT '',
    id_codigo_referencia VARCHAR(2) NOT NULL DEFAULT '01',
    id_condicion_venta VARCHAR(2) NOT NULL DEFAULT '01',
    plazo_credito INT NOT NULL DEFAULT 0,
    id_medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    clave_recepcion_hacienda VARCHAR(60) NOT NULL DEFAULT '0',
    clave_documento_proveedor VARCHAR(60) NOT NULL DEFAULT '0',
    ref_tipo_documento VARCHAR(2) NULL,
    ref_clave VARCHAR(60) NULL,
    ref_fecha_emision VARCHAR(40) NULL,
    ref_codigo VARCHAR(2) NULL,
    ref_razon VARCHAR(500) NULL,
    estado VARCHAR(20) NOT NULL DEFAULT 'TEMPORAL',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_emision DATETIME NULL,
    UNIQUE KEY uq_notas_proveedores (id_cliente_ws, tipo_nota, id_nota),
    KEY ix_notas_proveedores_factura (id_cliente_ws, id_facturaPV)
);

-- Databases created before the supplier's key was kept.
ALTER TABLE notas_proveedores ADD COLUMN IF NOT EXISTS clave_documento_proveedor VARCHAR(60) NOT NULL DEFAULT '0' AFTER clave_recepcion_hacienda;

CREATE TABLE IF NOT EXISTS detalle_notas_proveedores (
    id_cliente_ws INT NOT NULL,
    tipo_nota VARCHAR(2) NOT NULL,
    id_nota INT NOT NULL,
    linea INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    unidad VARCHAR(20) NOT NULL DEFAULT 'Unid',
    cantidad DECIMAL(18,3) NOT NULL,
    precio DECIMAL(18,5) NOT NULL,
    descuento DECIMAL(9,3) NOT NULL DEFAULT 0,
    codigo_tarifa_iva VARCHAR(2) NOT NULL DEFAULT '',
    tarifa_impuesto DECIMAL(9,3) NOT NULL DEFAULT 0,
    exento VARCHAR(1) NOT NULL DEFAULT '0',
    exoneracion_tipo VARCHAR(2) NOT NULL DEFAULT '',
    exoneracion_autorizacion VARCHAR(100) NOT NULL DEFAULT '',
    exoneracion_institucion VARCHAR(300) NOT NULL DEFAULT '',
    exoneracion_porcentaje INT NOT NULL DEFAULT 0,
    exoneracion_fecha VARCHAR(40) NOT NULL DEFAULT '',
    monto_total DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_descuento DECIMAL(18,5) NOT NULL DEFAULT 0,
    subtotal DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_impuesto DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total_linea DECIMAL(18,5) NOT NULL DEFAULT 0,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, tipo_nota, id_nota, linea)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers
-- ---------------------------------------------------------------------------------------------

DROP FUNCTION IF EXISTS a14_total_nota $$
CREATE FUNCTION a14_total_nota(p_id_cliente_ws INT, p_tipo VARCHAR(2), p_id_nota INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.monto_total_linea) FROM detalle_notas_proveedores d
                    WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota), 0);
END $$

-- How many saved notes of a kind a purchase has.
DROP FUNCTION IF EXISTS a14_cantidad_notas $$
CREATE FUNCTION a14_cantidad_notas(p_id_cliente_ws INT, p_id_facturaPV INT, p_tipo VARCHAR(2)) RETURNS INT
    READS SQL DATA
BEGIN
    RETURN (SELECT COUNT(*) FROM notas_proveedores n
             WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = p_tipo
               AND n.estado = 'GUARDADA');
END $$

-- The next number of a kind of note of the company.
DROP FUNCTION IF EXISTS a14_siguiente_nota $$
CREATE FUNCTION a14_siguiente_nota(p_id_cliente_ws INT, p_tipo VARCHAR(2)) RETURNS INT
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT MAX(n.id_nota) FROM notas_proveedores n WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo), 0) + 1;
END $$

-- Amounts of one line (quantity x price, discount %, tax % unless exempt; an exoneration takes its
-- points off the rate).
DROP PROCEDURE IF EXISTS a14_calcular_linea $$
CREATE PROCEDURE a14_calcular_linea(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_linea INT)
BEGIN
    UPDATE detalle_notas_proveedores d
       SET d.monto_total = ROUND(d.cantidad * d.precio, 5),
           d.monto_descuento = ROUND(d.cantidad * d.precio * d.descuento / 100, 5),
           d.subtotal = ROUND(d.cantidad * d.precio * (1 - d.descuento / 100), 5),
           d.monto_impuesto = IF(d.exento = '1', 0,
                                 ROUND(d.cantidad * d.precio * (1 - d.descuento / 100)
                                       * GREATEST(d.tarifa_impuesto - d.exoneracion_porcentaje, 0) / 100, 5))
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota AND d.linea = p_linea;
    UPDATE detalle_notas_proveedores d SET d.monto_total_linea = d.subtotal + d.monto_impuesto
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota AND d.linea = p_linea;
END $$

-- Stock moved by a note's lines: NC takes off, ND adds; p_signo -1 undoes it.
DROP PROCEDURE IF EXISTS a14_mover_existencias $$
CREATE PROCEDURE a14_mover_existencias(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_signo INT)
BEGIN
    UPDATE productos_pv p
      JOIN (SELECT d.codigo_producto, d.nom_localizacion, SUM(d.cantidad) AS cantidad FROM detalle_notas_proveedores d
             WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
             GROUP BY d.codigo_producto, d.nom_localizacion) x
        ON x.codigo_producto = p.codigo_producto AND x.nom_localizacion = p.nom_localizacion
       SET p.existencia_actual = p.existencia_actual + IF(p_tipo = 'NC', -1, 1) * p_signo * x.cantidad, p.fecha = NOW()
     WHERE p.id_cliente_ws = p_id_cliente_ws;
END $$

-- Opens a note on a purchase with the purchase's supplier, conditions and currency; answers its
-- number.
DROP PROCEDURE IF EXISTS a14_abrir_nota $$
CREATE PROCEDURE a14_abrir_nota(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_facturaPV INT, IN p_id_nc INT,
    IN p_clase VARCHAR(10), IN p_estado VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_usuario VARCHAR(50), OUT p_id_nota INT)
BEGIN
    SET p_id_nota = a14_siguiente_nota(p_id_cliente_ws, p_tipo);
    INSERT INTO notas_proveedores (id_cliente_ws, tipo_nota, id_nota, id_facturaPV, id_nc_referencia, clase, sucursal, nro_terminal,
                                   nom_localizacion, id_tipo_identificacion, identificacion_cliente, cliente, nom_formaPago,
                                   id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio,
                                   observaciones, estado, usuario, fecha_creacion, fecha_emision)
    SELECT p_id_cliente_ws, p_tipo, p_id_nota, f.id_facturaPV, p_id_nc, p_clase, IFNULL(p_sucursal, f.sucursal),
           IFNULL(p_nro_terminal, f.nro_terminal), IFNULL(NULLIF(p_nom_localizacion, ''), f.nom_localizacion),
           f.id_tipo_identificacion, f.identificacion_cliente, f.cliente, IFNULL(p_forma, ''), IFNULL(NULLIF(p_motivo, ''), '01'),
           f.id_condicion_venta, f.plazo_credito, f.id_medio_pago, f.id_moneda, f.tipo_cambio, IFNULL(p_observaciones, ''),
           p_estado, IFNULL(p_usuario, ''), NOW(), IF(p_estado = 'GUARDADA', NOW(), NULL)
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
END $$

-- Whether the purchase already has its cancelling credit note (or the credit note its cancelling
-- debit note).
DROP FUNCTION IF EXISTS a14_tiene_anulacion $$
CREATE FUNCTION a14_tiene_anulacion(p_id_cliente_ws INT, p_tipo VARCHAR(2), p_id_facturaPV INT, p_id_nc INT) RETURNS TINYINT
    READS SQL DATA
BEGIN
    RETURN EXISTS (SELECT 1 FROM notas_proveedores n
                    WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.clase = 'ANULACION' AND n.estado = 'GUARDADA'
                      AND (p_id_nc IS NULL AND n.id_facturaPV = p_id_facturaPV OR n.id_nc_referencia = p_id_nc));
END $$

-- A line of a note: the product at the location at the price, discount and exoneration given; the
-- same product again adds to its line. Moves the stock.
DROP PROCEDURE IF EXISTS a14_detalle_nota $$
CREATE PROCEDURE a14_detalle_nota(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_fecha_exo VARCHAR(40), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_linea INT;
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_unidad VARCHAR(20);
    DECLARE v_estado VARCHAR(20);
    DECLARE v_exo TINYINT DEFAULT IF(IFNULL(p_exoneracion_activa, 0) = 1 AND IFNULL(p_isexonerado, '0') IN ('1', 'True'), 1, 0);
    SELECT estado INTO v_estado FROM notas_proveedores
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
    SELECT p.nom_producto, p.id_unidadmedidapv INTO v_nombre, v_unidad FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = p_codigo AND p.nom_localizacion = p_nom_localizacion;
    IF v_estado IS NULL THEN
        SELECT 'La nota no existe.' AS msg;
    ELSEIF v_estado <> 'TEMPORAL' THEN
        SELECT 'La nota ya fue guardada; no se pueden agregar productos.' AS msg;
    ELSEIF v_nombre IS NULL THEN
        SELECT CONCAT('El producto ', p_codigo, ' no existe en la localización ', p_nom_localizacion, '.') AS msg;
    ELSEIF IFNULL(p_cant, 0) <= 0 OR IFNULL(p_precio, 0) < 0 OR IFNULL(p_descuento, 0) < 0 OR IFNULL(p_descuento, 0) > 100 THEN
        SELECT 'La cantidad, el precio o el descuento no son válidos.' AS msg;
    ELSE
        SELECT d.linea INTO v_linea FROM detalle_notas_proveedores d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
           AND d.codigo_producto = p_codigo AND d.nom_localizacion = p_nom_localizacion LIMIT 1;
        IF v_linea IS NULL THEN
            SET v_linea = IFNULL((SELECT MAX(d.linea) FROM detalle_notas_proveedores d
                                   WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota), 0) + 1;
            INSERT INTO detalle_notas_proveedores (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
                nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, usuario, fecha)
            VALUES (p_id_cliente_ws, p_tipo, p_id_nota, v_linea, p_codigo, v_nombre, p_nom_localizacion, IFNULL(NULLIF(v_unidad, ''), 'Unid'),
                    p_cant, p_precio, IFNULL(p_descuento, 0),
                    IFNULL((SELECT i.codigo_tarifa_iva FROM productos_pv_impuestos i WHERE i.id_cliente_ws = p_id_cliente_ws
                              AND i.codigo_producto = p_codigo AND i.id_impuesto = '01' AND i.activo = 'S' LIMIT 1), ''),
                    a11_tarifa_producto(p_id_cliente_ws, p_codigo), IFNULL(p_usuario, ''), NOW());
        ELSE
            UPDATE detalle_notas_proveedores SET cantidad = cantidad + p_cant, precio = p_precio, descuento = IFNULL(p_descuento, 0),
                   usuario = IFNULL(p_usuario, ''), fecha = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
        END IF;
        UPDATE detalle_notas_proveedores
           SET exoneracion_tipo = IF(v_exo = 1, IFNULL(p_tipo_exo, ''), ''), exoneracion_autorizacion = IF(v_exo = 1, IFNULL(p_autorizacion, ''), ''),
               exoneracion_institucion = IF(v_exo = 1, IFNULL(p_institucion, ''), ''), exoneracion_porcentaje = IF(v_exo = 1, IFNULL(p_porcentaje, 0), 0),
               exoneracion_fecha = IF(v_exo = 1, IFNULL(p_fecha_exo, ''), '')
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
        CALL a14_calcular_linea(p_id_cliente_ws, p_tipo, p_id_nota, v_linea);
        UPDATE productos_pv SET existencia_actual = existencia_actual + IF(p_tipo = 'NC', -p_cant, p_cant), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo AND nom_localizacion = p_nom_localizacion;
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Removes a product's line from an unsaved note (its stock movement is undone).
DROP PROCEDURE IF EXISTS a14_eliminar_linea $$
CREATE PROCEDURE a14_eliminar_linea(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100))
BEGIN
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,3);
    SELECT d.linea, d.cantidad INTO v_linea, v_cantidad FROM detalle_notas_proveedores d
      JOIN notas_proveedores n ON n.id_cliente_ws = d.id_cliente_ws AND n.tipo_nota = d.tipo_nota AND n.id_nota = d.id_nota
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
       AND d.codigo_producto = p_codigo AND d.nom_localizacion = p_nom_localizacion AND n.estado = 'TEMPORAL' LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT CONCAT('El producto ', p_codigo, ' no está en la nota o la nota ya fue guardada.') AS msg;
    ELSE
        DELETE FROM detalle_notas_proveedores
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
        UPDATE productos_pv SET existencia_actual = existencia_actual - IF(p_tipo = 'NC', -v_cantidad, v_cantidad), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo AND nom_localizacion = p_nom_localizacion;
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Drops a note that was never saved, with its lines.
DROP PROCEDURE IF EXISTS a14_eliminar_temporal $$
CREATE PROCEDURE a14_eliminar_temporal(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    IF EXISTS (SELECT 1 FROM notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                                 AND id_nota = p_id_nota AND estado = 'TEMPORAL') THEN
        CALL a14_mover_existencias(p_id_cliente_ws, p_tipo, p_id_nota, -1);
        DELETE FROM detalle_notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
        DELETE FROM notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
        SELECT 'EXITO' AS msg;
    ELSE
        SELECT 'La nota no existe o ya fue guardada.' AS msg;
    END IF;
END $$

-- The notes' part of ProcesoNCParcialesProveedores / ProcesoNDParcialesProveedores: number 0
-- opens a note with lines typed on the purchase (0 when the purchase already has its cancelling
-- credit note, -1 when the purchase is not saved); a number saves that note (0; -1 when it has
-- no lines or is not the caller's).
DROP PROCEDURE IF EXISTS a14_parciales $$
CREATE PROCEDURE a14_parciales(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    IF IFNULL(p_id_documento, 0) = 0 THEN
        IF NOT EXISTS (SELECT 1 FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'GUARDADA') THEN
            SELECT -1 AS resultado;
        ELSEIF a14_tiene_anulacion(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL) THEN
            SELECT 0 AS resultado;
        ELSE
            CALL a14_abrir_nota(p_id_cliente_ws, p_tipo, p_id_facturaPV, NULL, 'PARCIAL', 'TEMPORAL', p_sucursal, p_nro_terminal,
                                p_nom_localizacion, p_forma, p_motivo, p_observaciones, p_usuario, v_id);
            SELECT v_id AS resultado;
        END IF;
    ELSEIF NOT EXISTS (SELECT 1 FROM detalle_notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_documento)
           OR NOT EXISTS (SELECT 1 FROM notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                                          AND id_nota = p_id_documento AND id_facturaPV = p_id_facturaPV) THEN
        SELECT -1 AS resultado;
    ELSE
        UPDATE notas_proveedores
           SET nom_formaPago = IFNULL(NULLIF(p_forma, ''), nom_formaPago), id_codigo_referencia = IFNULL(NULLIF(p_motivo, ''), id_codigo_referencia),
               observaciones = IFNULL(p_observaciones, observaciones), estado = 'GUARDADA', fecha_emision = IFNULL(fecha_emision, NOW())
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_documento;
        SELECT 0 AS resultado;
    END IF;
END $$

-- Totals of a note ('0' while it has no lines).
DROP PROCEDURE IF EXISTS a14_totales $$
CREATE PROCEDURE a14_totales(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    SELECT IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total), 2)) AS SUBTOTAL,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_descuento), 2)) AS MONDESCUENTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.subtotal), 2)) AS SUBTOTALDESC,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_impuesto), 2)) AS MONIMPUESTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total_linea), 2)) AS TOTALFINAL
      FROM detalle_notas_proveedores d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota;
END $$

-- The lines of a note (the screens read columns 1 code, 3 quantity, 4 price).
DROP PROCEDURE IF EXISTS a14_lineas $$
CREATE PROCEDURE a14_lineas(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    SELECT d.linea AS `Línea`, d.codigo_producto AS `Código`, d.descripcion_producto AS `Descripción`,
           d.cantidad AS `Cantidad`, d.precio AS `Precio`, d.unidad AS `Unidad`, d.descuento AS `% Descuento`,
           ROUND(d.monto_descuento, 2) AS `Monto Descuento`, ROUND(d.subtotal, 2) AS `Subtotal`,
           d.tarifa_impuesto AS `% Impuesto`, ROUND(d.monto_impuesto, 2) AS `Impuesto`, ROUND(d.monto_total_linea, 2) AS `Total`
      FROM detalle_notas_proveedores d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
     ORDER BY d.linea;
END $$

-- The history of notes of a kind: the columns the history screens read (by name for NC, by
-- position for ND: 0 purchase, 1 note, 2 key, 3 branch, 4 terminal, 5 location, 14 rate,
-- 20 observations, 23 motive, 24 the purchase's key).
DROP PROCEDURE IF EXISTS a14_historico $$
CREATE PROCEDURE a14_historico(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_desde DATE, IN p_hasta DATE,
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    DROP TEMPORARY TABLE IF EXISTS tmp_historico_notas;
    CREATE TEMPORARY TABLE tmp_historico_notas AS
    SELECT n.id_facturaPV, n.id_nota, n.consecutivoMH, n.sucursal, n.nro_terminal, n.nom_localizacion,
           DATE_FORMAT(n.fecha_emision, '%d/%m/%Y %H:%i') AS fecha, n.cliente, n.identificacion_cliente,
           IF(n.id_condicion_venta = '02', 'Crédito', 'Contado') AS condicion, n.id_moneda,
           (SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS subtotal,
           (SELECT ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS descuento,
           (SELECT ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS impuesto,
           n.tipo_cambio, ROUND(a14_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota), 2) AS total,
           n.clase, n.nom_formaPago, n.estado, n.usuario, n.observaciones,
           IFNULL(CAST(n.id_nc_referencia AS CHAR), '') AS nc_referencia, n.id_tipo_identificacion, n.id_codigo_referencia,
           f.consecutivoMH AS clave_factura
      FROM notas_proveedores n
      JOIN facturas_compra f ON f.id_cliente_ws = n.id_cliente_ws AND f.id_facturaPV = n.id_facturaPV
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.estado = 'GUARDADA'
       AND DATE(n.fecha_emision) BETWEEN p_desde AND p_hasta
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR n.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR n.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = ''
            OR EXISTS (SELECT 1 FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota
                          AND d.id_nota = n.id_nota AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')));
    IF p_tipo = 'NC' THEN
        SELECT id_facturaPV AS `N° Factura`, id_nota AS `N° NC`, consecutivoMH AS `Consecutivo Hacienda`, sucursal AS `Sucursal`,
               nro_terminal AS `N° Terminal`, nom_localizacion AS `Localización`, fecha AS `Fecha`, cliente AS `Proveedor`,
               identificacion_cliente AS `Identificación`, condicion AS `Condición`, id_moneda AS `Moneda`, subtotal AS `Subtotal`,
               descuento AS `Descuento`, impuesto AS `Impuesto`, tipo_cambio AS `Tipo de Cambio`, total AS `Total`, clase AS `Clase`,
               nom_formaPago AS `Forma de Pago`, estado AS `Estado`, usuario AS `Usuario`, observaciones AS `Observaciones`,
               nc_referencia AS `NC Referencia`, id_tipo_identificacion AS `Tipo Identificación`, id_codigo_referencia AS `CodVerificador`,
               clave_factura AS `Referencia Factura Hacienda`
          FROM tmp_historico_notas ORDER BY id_nota DESC;
    ELSE
        SELECT id_facturaPV AS `N° Factura`, id_nota AS `N° ND`, consecutivoMH AS `Consecutivo Hacienda`, sucursal AS `Sucursal`,
               nro_terminal AS `N° Terminal`, nom_localizacion AS `Localización`, fecha AS `Fecha`, cliente AS `Proveedor`,
               identificacion_cliente AS `Identificación`, condicion AS `Condición`, id_moneda AS `Moneda`, subtotal AS `Subtotal`,
               descuento AS `Descuento`, impuesto AS `Impuesto`, tipo_cambio AS `Tipo de Cambio`, total AS `Total`, clase AS `Clase`,
               nom_formaPago AS `Forma de Pago`, estado AS `Estado`, usuario AS `Usuario`, observaciones AS `Observaciones`,
               nc_referencia AS `NC Referencia`, id_tipo_identificacion AS `Tipo Identificación`, id_codigo_referencia AS `CodVerificador`,
               clave_factura AS `Referencia Factura Hacienda`
          FROM tmp_historico_notas ORDER BY id_nota DESC;
    END IF;
    DROP TEMPORARY TABLE IF EXISTS tmp_historico_notas;
END $$

-- ---------------------------------------------------------------------------------------------
-- Credit notes
-- ---------------------------------------------------------------------------------------------

-- The credit note that cancels the whole purchase (all its lines): answers its number, 0 when the
-- purchase already has one, -1 when the purchase is not saved.
DROP PROCEDURE IF EXISTS ProcesoNCProveedores $$
CREATE PROCEDURE ProcesoNCProveedores(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    IF NOT EXISTS (SELECT 1 FROM facturas_compra WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'GUARDADA') THEN
        SELECT -1 AS resultado;
    ELSEIF a14_tiene_anulacion(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL) THEN
        SELECT 0 AS resultado;
    ELSE
        CALL a14_abrir_nota(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL, 'ANULACION', 'GUARDADA', p_sucursal, p_nro_terminal,
                            p_nom_localizacion, p_forma, IFNULL(NULLIF(p_motivo, ''), '01'), p_observaciones, p_usuario, v_id);
        INSERT INTO detalle_notas_proveedores (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
            nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, monto_total, monto_descuento,
            subtotal, monto_impuesto, monto_total_linea, usuario, fecha)
        SELECT d.id_cliente_ws, 'NC', v_id, d.linea, d.codigo_producto, d.descripcion_producto, d.nom_localizacion, d.unidad,
               d.cantidad, d.precio_compra, d.descuento, d.codigo_tarifa_iva, d.tarifa_impuesto, d.monto_total, d.monto_descuento,
               d.subtotal, d.monto_impuesto, d.monto_total_linea, IFNULL(p_usuario, ''), NOW()
          FROM detalle_facturas_compra d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV;
        CALL a14_mover_existencias(p_id_cliente_ws, 'NC', v_id, 1);
        SELECT v_id AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoNCParcialesProveedores $$
CREATE PROCEDURE ProcesoNCParcialesProveedores(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_consecutivoMH VARCHAR(60), IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL a14_parciales(p_id_cliente_ws, 'NC', p_id_facturaPV, p_id_documento, p_sucursal, p_nro_terminal, p_nom_localizacion,
                       p_forma, p_motivo, p_observaciones, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoDetalleNCProveedores $$
CREATE PROCEDURE ProcesoDetalleNCProveedores(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_detalle_nota(p_id_cliente_ws, 'NC', p_id_nota, p_codigo, p_nom_localizacion, p_cant, p_descuento, p_precio,
                          p_isexonerado, p_exoneracion_activa, p_tipo_exo, p_autorizacion, p_institucion, p_porcentaje, '', p_usuario);
END $$

DROP PROCEDURE IF EXISTS EliminarLineaNCProveedor $$
CREATE PROCEDURE EliminarLineaNCProveedor(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_eliminar_linea(p_id_cliente_ws, 'NC', p_id_documento, p_codigo, p_nom_localizacion);
END $$

DROP PROCEDURE IF EXISTS EliminarNCPROVEEDORESTemporal $$
CREATE PROCEDURE EliminarNCPROVEEDORESTemporal(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_eliminar_temporal(p_id_cliente_ws, 'NC', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNCTotalesProveedores $$
CREATE PROCEDURE SelectNCTotalesProveedores(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_id_factura INT)
BEGIN
    CALL a14_totales(p_id_cliente_ws, 'NC', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNCProveedoresUbicaGrid $$
CREATE PROCEDURE SelectProductosNCProveedoresUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL a14_lineas(p_id_cliente_ws, 'NC', p_num_documento);
END $$

-- Saved purchases that have no cancelling credit note yet (columns 0 number, 1 key, 2 branch,
-- 3 terminal, 4 location are read by position).
DROP PROCEDURE IF EXISTS a14_documentos_sin_nc $$
CREATE PROCEDURE a14_documentos_sin_nc(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_condicion VARCHAR(5),
    IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `N° Terminal`, f.nom_localizacion AS `Localización`,
           DATE_FORMAT(f.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, f.cliente AS `Proveedor`,
           f.identificacion_cliente AS `Identificación`, IF(f.id_condicion_venta = '02', 'Crédito', 'Contado') AS `Condición`,
           f.id_moneda AS `Moneda`, ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total`,
           ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Pendiente`,
           a14_cantidad_notas(f.id_cliente_ws, f.id_facturaPV, 'NC') AS `NCs`, a14_cantidad_notas(f.id_cliente_ws, f.id_facturaPV, 'ND') AS `NDs`
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND NOT a14_tiene_anulacion(f.id_cliente_ws, 'NC', f.id_facturaPV, NULL)
       AND DATE(f.fecha_emision) BETWEEN p_desde AND p_hasta
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR f.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = ''
            OR EXISTS (SELECT 1 FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws
                          AND d.id_facturaPV = f.id_facturaPV AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')))
     ORDER BY f.id_facturaPV DESC;
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosSinNotaCreditoAnulacionProveedores $$
CREATE PROCEDURE SelectDocumentosSinNotaCreditoAnulacionProveedores(IN p_id_cliente_ws INT)
BEGIN
    CALL a14_documentos_sin_nc(p_id_cliente_ws, '2000-01-01', CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosSinNotaCreditoAnulFiltronProve $$
CREATE PROCEDURE SelectDocumentosSinNotaCreditoAnulFiltronProve(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    CALL a14_documentos_sin_nc(p_id_cliente_ws, STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'),
                               p_condicion, p_moneda, p_codigo);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNCProveedoresInicial $$
CREATE PROCEDURE SelecthistoricoNCProveedoresInicial(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL SelecthistoricoNCProveedores(p_id_cliente_ws, DATE_FORMAT(DATE_SUB(CURDATE(), INTERVAL 30 DAY), '%d/%m/%Y'),
                                      DATE_FORMAT(CURDATE(), '%d/%m/%Y'), '', '', '', p_usuario);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNCProveedores $$
CREATE PROCEDURE SelecthistoricoNCProveedores(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    CALL a14_historico(p_id_cliente_ws, 'NC', STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'),
                       p_condicion, p_moneda, p_codigo);
END $$

-- Stores the document the note refers to, as sent to the tax authority.
DROP PROCEDURE IF EXISTS InsertDocumentoReferenciaNCProveedor $$
CREATE PROCEDURE InsertDocumentoReferenciaNCProveedor(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_tipo_documento VARCHAR(2),
    IN p_clave VARCHAR(60), IN p_fecha_emision VARCHAR(40), IN p_codigo VARCHAR(2), IN p_razon VARCHAR(500),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    UPDATE notas_proveedores
       SET ref_tipo_documento = p_tipo_documento, ref_clave = p_clave, ref_fecha_emision = p_fecha_emision,
           ref_codigo = p_codigo, ref_razon = p_razon
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = 'NC' AND id_nota = p_id_nota;
    SELECT ROW_COUNT() > 0 AS resultado;
END $$

-- Whether the supplier's note (NC or ND) has its reception confirmed to the tax authority.
DROP PROCEDURE IF EXISTS VerificarRecepcionProveedor $$
CREATE PROCEDURE VerificarRecepcionProveedor(IN p_id_cliente_ws INT, IN p_id_documento INT, IN p_tipo_documento VARCHAR(5),
    IN p_localizacion VARCHAR(100), IN p_zona VARCHAR(100))
BEGIN
    SELECT n.id_nota, n.tipo_nota, n.clave_recepcion_hacienda AS `Clave Recepcion Hacienda`
      FROM notas_proveedores n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_nota = p_id_documento AND n.tipo_nota = LEFT(p_tipo_documento, 2);
END $$

-- ---------------------------------------------------------------------------------------------
-- Debit notes
-- ---------------------------------------------------------------------------------------------

-- The debit note that cancels a saved credit note (all its lines): answers its number, 0 when the
-- credit note already has one, -1 when there is no such saved credit note.
DROP PROCEDURE IF EXISTS ProcesoNDProveedores $$
CREATE PROCEDURE ProcesoNDProveedores(IN p_id_cliente_ws INT, IN p_id_nc INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    DECLARE v_factura INT;
    SELECT id_facturaPV INTO v_factura FROM notas_proveedores
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = 'NC' AND id_nota = p_id_nc AND estado = 'GUARDADA';
    IF v_factura IS NULL THEN
        SELECT -1 AS resultado;
    ELSEIF a14_tiene_anulacion(p_id_cliente_ws, 'ND', v_factura, p_id_nc) THEN
        SELECT 0 AS resultado;
    ELSE
        CALL a14_abrir_nota(p_id_cliente_ws, 'ND', v_factura, p_id_nc, 'ANULACION', 'GUARDADA', p_sucursal, p_nro_terminal,
                            p_nom_localizacion, p_forma, IFNULL(NULLIF(p_motivo, ''), '01'), p_observaciones, p_usuario, v_id);
        INSERT INTO detalle_notas_proveedores (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
            nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, exento, exoneracion_tipo,
            exoneracion_autorizacion, exoneracion_institucion, exoneracion_porcentaje, exoneracion_fecha, monto_total, monto_descuento,
            subtotal, monto_impuesto, monto_total_linea, usuario, fecha)
        SELECT d.id_cliente_ws, 'ND', v_id, d.linea, d.codigo_producto, d.descripcion_producto, d.nom_localizacion, d.unidad,
               d.cantidad, d.precio, d.descuento, d.codigo_tarifa_iva, d.tarifa_impuesto, d.exento, d.exoneracion_tipo,
               d.exoneracion_autorizacion, d.exoneracion_institucion, d.exoneracion_porcentaje, d.exoneracion_fecha, d.monto_total,
               d.monto_descuento, d.subtotal, d.monto_impuesto, d.monto_total_linea, IFNULL(p_usuario, ''), NOW()
          FROM detalle_notas_proveedores d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = 'NC' AND d.id_nota = p_id_nc;
        CALL a14_mover_existencias(p_id_cliente_ws, 'ND', v_id, 1);
        SELECT v_id AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoNDParcialesProveedores $$
CREATE PROCEDURE ProcesoNDParcialesProveedores(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_consecutivoMH VARCHAR(60), IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL a14_parciales(p_id_cliente_ws, 'ND', p_id_facturaPV, p_id_documento, p_sucursal, p_nro_terminal, p_nom_localizacion,
                       p_forma, p_motivo, p_observaciones, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoDetalleNDProveedores $$
CREATE PROCEDURE ProcesoDetalleNDProveedores(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_fecha_exo VARCHAR(40), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_detalle_nota(p_id_cliente_ws, 'ND', p_id_nota, p_codigo, p_nom_localizacion, p_cant, p_descuento, p_precio,
                          p_isexonerado, p_exoneracion_activa, p_tipo_exo, p_autorizacion, p_institucion, p_porcentaje, p_fecha_exo, p_usuario);
END $$

DROP PROCEDURE IF EXISTS EliminarLineaNDProveedor $$
CREATE PROCEDURE EliminarLineaNDProveedor(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_eliminar_linea(p_id_cliente_ws, 'ND', p_id_documento, p_codigo, p_nom_localizacion);
END $$

DROP PROCEDURE IF EXISTS EliminarNDPROVEEDORESTemporal $$
CREATE PROCEDURE EliminarNDPROVEEDORESTemporal(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a14_eliminar_temporal(p_id_cliente_ws, 'ND', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNDTotalesProveedores $$
CREATE PROCEDURE SelectNDTotalesProveedores(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_id_factura INT)
BEGIN
    CALL a14_totales(p_id_cliente_ws, 'ND', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNDProveedoresUbicaGrid $$
CREATE PROCEDURE SelectProductosNDProveedoresUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL a14_lineas(p_id_cliente_ws, 'ND', p_num_documento);
END $$

-- Saved credit notes that have no cancelling debit note yet (columns 0 purchase, 1 note, 2 key,
-- 3 branch, 4 terminal, 5 location are read by position).
DROP PROCEDURE IF EXISTS a14_nc_sin_nd $$
CREATE PROCEDURE a14_nc_sin_nd(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_condicion VARCHAR(5),
    IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    SELECT n.id_facturaPV AS `N° Factura`, n.id_nota AS `N° NC`, n.consecutivoMH AS `Consecutivo Hacienda`,
           n.sucursal AS `Sucursal`, n.nro_terminal AS `N° Terminal`, n.nom_localizacion AS `Localización`,
           DATE_FORMAT(n.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, n.cliente AS `Proveedor`,
           n.identificacion_cliente AS `Identificación`, n.id_moneda AS `Moneda`,
           ROUND(a14_total_nota(n.id_cliente_ws, 'NC', n.id_nota), 2) AS `Total`, n.clase AS `Clase`
      FROM notas_proveedores n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = 'NC' AND n.estado = 'GUARDADA'
       AND NOT a14_tiene_anulacion(n.id_cliente_ws, 'ND', n.id_facturaPV, n.id_nota)
       AND DATE(n.fecha_emision) BETWEEN p_desde AND p_hasta
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR n.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR n.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = ''
            OR EXISTS (SELECT 1 FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = 'NC'
                          AND d.id_nota = n.id_nota AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')))
     ORDER BY n.id_nota DESC;
END $$

DROP PROCEDURE IF EXISTS SelectNCSinNotaDebitoAnulacionProvee $$
CREATE PROCEDURE SelectNCSinNotaDebitoAnulacionProvee(IN p_id_cliente_ws INT)
BEGIN
    CALL a14_nc_sin_nd(p_id_cliente_ws, '2000-01-01', CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelectNCSinNotaDebitoAnulacionProveeFiltro $$
CREATE PROCEDURE SelectNCSinNotaDebitoAnulacionProveeFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    CALL a14_nc_sin_nd(p_id_cliente_ws, STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'),
                       p_condicion, p_moneda, p_codigo);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNDProveedoresInicial $$
CREATE PROCEDURE SelecthistoricoNDProveedoresInicial(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL a14_historico(p_id_cliente_ws, 'ND', DATE_SUB(CURDATE(), INTERVAL 30 DAY), CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNDProveedores $$
CREATE PROCEDURE SelecthistoricoNDProveedores(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    CALL a14_historico(p_id_cliente_ws, 'ND', STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'),
                       p_condicion, p_moneda, p_codigo);
END $$

DELIMITER ;
