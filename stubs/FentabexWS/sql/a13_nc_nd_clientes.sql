-- Stand-in for the remote service FentabexToolsService, area A13 (credit and debit notes of
-- customers): a customer's credit note (NC) on a sales invoice - the one that cancels what is left
-- of the whole invoice (motive 01) or a note with the lines typed -, its debit note (ND) on an
-- invoice, and the debit note that cancels a credit note; their lines, totals, the lists of
-- documents that can still get one, the histories, the reference data sent to the tax authority
-- and the motives (the tax authority's CodigoReferencia). The invoices are a07_ventas.sql's
-- (facturas_pv, detalle_facturas_pv). A note's lines move stock at the location as they are
-- written: an NC line puts the goods back (they come back from the customer), an ND line takes
-- them out; removing the line or dropping the unsaved note undoes it. An NC line takes the
-- invoice's own price, discount and tax unless a price is typed, and a note may not credit more of
-- a product than the invoice sold. A saved NC lowers what is pending on the invoice and a saved ND
-- raises it (a07_pendiente_factura adds them up, a07_notas_factura). Idempotent.
USE fentabexws;

-- One table for both kinds (tipo_nota 'NC' / 'ND'), each numbered on its own per company.
-- clase: ANULACION (what was left of the whole invoice, or for an ND the whole credit note
-- id_nc_referencia) or PARCIAL (lines typed). estado TEMPORAL while being built, GUARDADA once
-- emitted, REVERSADA when an unfinished one was reversed (a15_incompletos.sql).
CREATE TABLE IF NOT EXISTS notas_clientes (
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
    codigo_afiliado VARCHAR(50) NULL,
    ref_tipo_documento VARCHAR(2) NULL,
    ref_clave VARCHAR(60) NULL,
    ref_fecha_emision VARCHAR(40) NULL,
    ref_codigo VARCHAR(2) NULL,
    ref_razon VARCHAR(500) NULL,
    estado VARCHAR(20) NOT NULL DEFAULT 'TEMPORAL',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_emision DATETIME NULL,
    usuario_reverso VARCHAR(50) NULL,
    fecha_reverso DATETIME NULL,
    UNIQUE KEY uq_notas_clientes (id_cliente_ws, tipo_nota, id_nota),
    KEY ix_notas_clientes_factura (id_cliente_ws, id_facturaPV)
);

CREATE TABLE IF NOT EXISTS detalle_notas_clientes (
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

-- The tax authority's CodigoReferencia (why a note refers to a document).
CREATE TABLE IF NOT EXISTS codigos_referencia (
    id_codigo_referencia VARCHAR(2) PRIMARY KEY,
    codigo_referencia VARCHAR(200) NOT NULL
);
INSERT IGNORE INTO codigos_referencia VALUES
    ('01', 'Anula documento de referencia'), ('02', 'Corrige texto del documento de referencia'),
    ('03', 'Corrige monto'), ('04', 'Referencia a otro documento'),
    ('05', 'Sustituye comprobante provisional por contingencia'), ('99', 'Otros');

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers
-- ---------------------------------------------------------------------------------------------

DROP FUNCTION IF EXISTS a13_total_nota $$
CREATE FUNCTION a13_total_nota(p_id_cliente_ws INT, p_tipo VARCHAR(2), p_id_nota INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.monto_total_linea) FROM detalle_notas_clientes d
                    WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota), 0);
END $$

-- How many saved notes of a kind an invoice has.
DROP FUNCTION IF EXISTS a13_cantidad_notas $$
CREATE FUNCTION a13_cantidad_notas(p_id_cliente_ws INT, p_id_facturaPV INT, p_tipo VARCHAR(2)) RETURNS INT
    READS SQL DATA
BEGIN
    RETURN (SELECT COUNT(*) FROM notas_clientes n
             WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = p_tipo
               AND n.estado = 'GUARDADA');
END $$

DROP FUNCTION IF EXISTS a13_siguiente_nota $$
CREATE FUNCTION a13_siguiente_nota(p_id_cliente_ws INT, p_tipo VARCHAR(2)) RETURNS INT
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT MAX(n.id_nota) FROM notas_clientes n WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo), 0) + 1;
END $$

-- How much of a product of an invoice is already credited: the lines of its credit notes saved or
-- being built (but not a given note's own), less what debit notes cancelling those credit notes
-- charged again.
DROP FUNCTION IF EXISTS a13_cantidad_acreditada $$
CREATE FUNCTION a13_cantidad_acreditada(p_id_cliente_ws INT, p_id_facturaPV INT, p_codigo VARCHAR(50), p_excepto INT) RETURNS DECIMAL(18,3)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.cantidad) FROM detalle_notas_clientes d
                     JOIN notas_clientes n ON n.id_cliente_ws = d.id_cliente_ws AND n.tipo_nota = d.tipo_nota AND n.id_nota = d.id_nota
                    WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = 'NC'
                      AND n.estado IN ('TEMPORAL', 'GUARDADA') AND n.id_nota <> IFNULL(p_excepto, 0) AND d.codigo_producto = p_codigo), 0)
         - IFNULL((SELECT SUM(d.cantidad) FROM detalle_notas_clientes d
                     JOIN notas_clientes n ON n.id_cliente_ws = d.id_cliente_ws AND n.tipo_nota = d.tipo_nota AND n.id_nota = d.id_nota
                    WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = 'ND'
                      AND n.clase = 'ANULACION' AND n.id_nc_referencia IS NOT NULL AND n.estado = 'GUARDADA'
                      AND d.codigo_producto = p_codigo), 0);
END $$

-- Amounts of one line (quantity x price without tax, discount %, tax % unless exempt; an
-- exoneration takes its points off the rate).
DROP PROCEDURE IF EXISTS a13_calcular_linea $$
CREATE PROCEDURE a13_calcular_linea(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_linea INT)
BEGIN
    UPDATE detalle_notas_clientes d
       SET d.monto_total = ROUND(d.cantidad * d.precio, 5),
           d.monto_descuento = ROUND(d.cantidad * d.precio * d.descuento / 100, 5),
           d.subtotal = ROUND(d.cantidad * d.precio * (1 - d.descuento / 100), 5),
           d.monto_impuesto = IF(d.exento = '1', 0,
                                 ROUND(d.cantidad * d.precio * (1 - d.descuento / 100)
                                       * GREATEST(d.tarifa_impuesto - d.exoneracion_porcentaje, 0) / 100, 5))
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota AND d.linea = p_linea;
    UPDATE detalle_notas_clientes d SET d.monto_total_linea = d.subtotal + d.monto_impuesto
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota AND d.linea = p_linea;
END $$

-- Stock moved by all the lines of a note: NC puts back, ND takes out; p_signo -1 undoes it.
DROP PROCEDURE IF EXISTS a13_mover_existencias $$
CREATE PROCEDURE a13_mover_existencias(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_signo INT)
BEGIN
    DECLARE v_linea INT DEFAULT 0;
    DECLARE v_codigo VARCHAR(50);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_cantidad DECIMAL(18,3);
    WHILE v_linea IS NOT NULL DO
        SET v_codigo = NULL;
        SELECT d.linea, d.codigo_producto, d.nom_localizacion, d.cantidad INTO v_linea, v_codigo, v_localizacion, v_cantidad
          FROM detalle_notas_clientes d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota AND d.linea > v_linea
         ORDER BY d.linea LIMIT 1;
        IF v_codigo IS NULL THEN
            SET v_linea = NULL;
        ELSE
            CALL a07_mover_existencia(p_id_cliente_ws, v_codigo, v_localizacion, IF(p_tipo = 'NC', 1, -1) * p_signo * v_cantidad);
        END IF;
    END WHILE;
END $$

-- Opens a note on an invoice with the invoice's customer, conditions and currency; gives its number.
DROP PROCEDURE IF EXISTS a13_abrir_nota $$
CREATE PROCEDURE a13_abrir_nota(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_facturaPV INT, IN p_id_nc INT,
    IN p_clase VARCHAR(10), IN p_estado VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_usuario VARCHAR(50), OUT p_id_nota INT)
BEGIN
    SET p_id_nota = a13_siguiente_nota(p_id_cliente_ws, p_tipo);
    INSERT INTO notas_clientes (id_cliente_ws, tipo_nota, id_nota, id_facturaPV, id_nc_referencia, clase, sucursal, nro_terminal,
                                nom_localizacion, id_tipo_identificacion, identificacion_cliente, cliente, nom_formaPago,
                                id_codigo_referencia, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio,
                                observaciones, codigo_afiliado, estado, usuario, fecha_creacion, fecha_emision)
    SELECT p_id_cliente_ws, p_tipo, p_id_nota, f.id_facturaPV, p_id_nc, p_clase, IFNULL(NULLIF(p_sucursal, ''), f.sucursal),
           IFNULL(NULLIF(p_nro_terminal, ''), f.nro_terminal), IFNULL(NULLIF(p_nom_localizacion, ''), f.nom_localizacion),
           f.id_tipo_identificacion, f.identificacion_cliente, f.cliente, IFNULL(p_forma, ''), IFNULL(NULLIF(p_motivo, ''), '01'),
           f.id_condicion_venta, f.plazo_credito, f.id_medio_pago, f.id_moneda, f.tipo_cambio, IFNULL(p_observaciones, ''),
           f.codigo_afiliado, p_estado, IFNULL(p_usuario, ''), NOW(), IF(p_estado = 'GUARDADA', NOW(), NULL)
      FROM facturas_pv f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
END $$

-- Whether the invoice already has its cancelling credit note (p_id_nc NULL; one that a debit note
-- cancelled does not count), or the credit note p_id_nc its cancelling debit note.
DROP FUNCTION IF EXISTS a13_tiene_anulacion $$
CREATE FUNCTION a13_tiene_anulacion(p_id_cliente_ws INT, p_tipo VARCHAR(2), p_id_facturaPV INT, p_id_nc INT) RETURNS TINYINT
    READS SQL DATA
BEGIN
    RETURN EXISTS (SELECT 1 FROM notas_clientes n
                    WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.clase = 'ANULACION' AND n.estado = 'GUARDADA'
                      AND (p_id_nc IS NULL AND n.id_facturaPV = p_id_facturaPV OR n.id_nc_referencia = p_id_nc)
                      -- a cancelling credit note that a debit note cancelled no longer counts
                      AND NOT (n.tipo_nota = 'NC' AND EXISTS (SELECT 1 FROM notas_clientes x
                                WHERE x.id_cliente_ws = n.id_cliente_ws AND x.tipo_nota = 'ND' AND x.clase = 'ANULACION'
                                  AND x.estado = 'GUARDADA' AND x.id_nc_referencia = n.id_nota)));
END $$

-- A line of a note being built. NC: the product must be on the invoice, and with what other credit
-- notes already credited the note may not pass the quantity the invoice sold; the invoice's price,
-- discount and tax are taken unless a price is typed, and the goods go back to the invoice line's
-- location. ND: the product at the location, the price typed or its price list 1, its own tax.
-- The same product again adds to its line. Moves the stock; answers EXITO or why not.
DROP PROCEDURE IF EXISTS a13_detalle_nota $$
CREATE PROCEDURE a13_detalle_nota(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_fecha_exo VARCHAR(40), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_linea INT;
    DECLARE v_factura INT;
    DECLARE v_estado VARCHAR(20);
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_unidad VARCHAR(20);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_precio DECIMAL(18,5);
    DECLARE v_descuento DECIMAL(9,3);
    DECLARE v_codigo_tarifa VARCHAR(2);
    DECLARE v_tarifa DECIMAL(9,3);
    DECLARE v_exento VARCHAR(1) DEFAULT '0';
    DECLARE v_exo_porcentaje INT DEFAULT 0;
    DECLARE v_vendida DECIMAL(18,3);
    DECLARE v_en_nota DECIMAL(18,3);
    DECLARE v_acreditada DECIMAL(18,3);
    DECLARE v_exo TINYINT DEFAULT IF(IFNULL(p_exoneracion_activa, 0) = 1 AND IFNULL(p_isexonerado, '0') IN ('1', 'True'), 1, 0);

    SELECT estado, id_facturaPV INTO v_estado, v_factura FROM notas_clientes
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
    IF v_estado IS NULL THEN
        SELECT 'La nota no existe.' AS msg; LEAVE proc;
    ELSEIF v_estado <> 'TEMPORAL' THEN
        SELECT 'La nota ya fue guardada; no se pueden agregar productos.' AS msg; LEAVE proc;
    ELSEIF IFNULL(p_cant, 0) <= 0 OR IFNULL(p_precio, 0) < 0 OR IFNULL(p_descuento, 0) < 0 OR IFNULL(p_descuento, 0) > 100 THEN
        SELECT 'La cantidad, el precio o el descuento no son válidos.' AS msg; LEAVE proc;
    END IF;

    IF p_tipo = 'NC' THEN
        SELECT SUM(d.cantidad), MAX(d.descripcion_producto), MAX(d.unidad), MAX(d.nom_localizacion),
               MAX(d.precio_unitario), MAX(d.descuento_producto + d.descuento_factura), MAX(d.codigo_tarifa_iva),
               MAX(d.tarifa_impuesto), MAX(d.exento), MAX(IF(d.exonerado = 1, d.exoneracion_porcentaje, 0))
          INTO v_vendida, v_nombre, v_unidad, v_localizacion, v_precio, v_descuento, v_codigo_tarifa, v_tarifa, v_exento, v_exo_porcentaje
          FROM detalle_facturas_pv d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = v_factura AND d.codigo_producto = p_codigo;
        IF v_vendida IS NULL THEN
            SELECT CONCAT('El producto ', IFNULL(p_codigo, ''), ' no está en la factura ', v_factura, '.') AS msg; LEAVE proc;
        END IF;
        SET v_en_nota = IFNULL((SELECT SUM(d.cantidad) FROM detalle_notas_clientes d WHERE d.id_cliente_ws = p_id_cliente_ws
                                   AND d.tipo_nota = 'NC' AND d.id_nota = p_id_nota AND d.codigo_producto = p_codigo), 0);
        SET v_acreditada = a13_cantidad_acreditada(p_id_cliente_ws, v_factura, p_codigo, p_id_nota);
        IF v_en_nota + v_acreditada + p_cant > v_vendida THEN
            SELECT CONCAT('La nota de crédito no puede sobrepasar la cantidad facturada del producto ', p_codigo, ': facturado ',
                          FORMAT(v_vendida, 2), ', ya acreditado ', FORMAT(v_en_nota + v_acreditada, 2), ', solicitado ',
                          FORMAT(p_cant, 2), '.') AS msg;
            LEAVE proc;
        END IF;
        IF IFNULL(p_precio, 0) > 0 THEN
            SET v_precio = p_precio;
            SET v_descuento = IFNULL(p_descuento, 0);
        ELSEIF IFNULL(p_descuento, 0) > 0 THEN
            SET v_descuento = p_descuento;
        END IF;
    ELSE
        SELECT p.nom_producto, p.id_unidadmedidapv, p.precio_venta INTO v_nombre, v_unidad, v_precio FROM productos_pv p
         WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = p_codigo AND p.nom_localizacion = p_nom_localizacion;
        IF v_nombre IS NULL THEN
            SELECT CONCAT('El producto ', IFNULL(p_codigo, ''), ' no existe en la localización ', IFNULL(p_nom_localizacion, ''), '.') AS msg;
            LEAVE proc;
        END IF;
        SET v_localizacion = p_nom_localizacion;
        SET v_precio = IF(IFNULL(p_precio, 0) > 0, p_precio, v_precio);
        SET v_descuento = IFNULL(p_descuento, 0);
        SET v_codigo_tarifa = IFNULL((SELECT i.codigo_tarifa_iva FROM productos_pv_impuestos i WHERE i.id_cliente_ws = p_id_cliente_ws
                                        AND i.codigo_producto = p_codigo AND i.id_impuesto = '01' AND i.activo IN ('S', '1') LIMIT 1), '');
        SET v_tarifa = IFNULL((SELECT t.porcentaje FROM tarifas_iva t WHERE t.codigo_tarifa_iva = v_codigo_tarifa),
                              IFNULL((SELECT p.porcentaje_impuesto FROM productos_pv p WHERE p.id_cliente_ws = p_id_cliente_ws
                                        AND p.codigo_producto = p_codigo AND p.nom_localizacion = p_nom_localizacion), 0));
    END IF;
    IF IFNULL(p_isexonerado, '0') IN ('1', 'True') AND v_exo = 0 THEN
        SET v_exento = '1';
    END IF;

    SELECT d.linea INTO v_linea FROM detalle_notas_clientes d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
       AND d.codigo_producto = p_codigo AND d.nom_localizacion = v_localizacion LIMIT 1;
    IF v_linea IS NULL THEN
        SET v_linea = IFNULL((SELECT MAX(d.linea) FROM detalle_notas_clientes d
                               WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota), 0) + 1;
        INSERT INTO detalle_notas_clientes (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
            nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, exento, exoneracion_porcentaje,
            usuario, fecha)
        VALUES (p_id_cliente_ws, p_tipo, p_id_nota, v_linea, p_codigo, v_nombre, v_localizacion, IFNULL(NULLIF(v_unidad, ''), 'Unid'),
                p_cant, v_precio, IFNULL(v_descuento, 0), IFNULL(v_codigo_tarifa, ''), IFNULL(v_tarifa, 0), IFNULL(v_exento, '0'),
                IFNULL(v_exo_porcentaje, 0), IFNULL(p_usuario, ''), NOW());
    ELSE
        UPDATE detalle_notas_clientes SET cantidad = cantidad + p_cant, precio = v_precio, descuento = IFNULL(v_descuento, 0),
               usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
    END IF;
    IF v_exo = 1 THEN
        UPDATE detalle_notas_clientes
           SET exoneracion_tipo = IFNULL(p_tipo_exo, ''), exoneracion_autorizacion = IFNULL(p_autorizacion, ''),
               exoneracion_institucion = IFNULL(p_institucion, ''), exoneracion_porcentaje = IFNULL(p_porcentaje, 0),
               exoneracion_fecha = IFNULL(p_fecha_exo, '')
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
    END IF;
    CALL a13_calcular_linea(p_id_cliente_ws, p_tipo, p_id_nota, v_linea);
    CALL a07_mover_existencia(p_id_cliente_ws, p_codigo, v_localizacion, IF(p_tipo = 'NC', p_cant, -p_cant));
    SELECT 'EXITO' AS msg;
END $$

-- Takes a quantity of a product off a note being built (all of it when the quantity is 0 or more
-- than the line has); the stock it moved goes back.
DROP PROCEDURE IF EXISTS a13_eliminar_linea $$
CREATE PROCEDURE a13_eliminar_linea(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_cant DECIMAL(18,3))
BEGIN
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,3);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_quitar DECIMAL(18,3);
    SELECT d.linea, d.cantidad, d.nom_localizacion INTO v_linea, v_cantidad, v_localizacion FROM detalle_notas_clientes d
      JOIN notas_clientes n ON n.id_cliente_ws = d.id_cliente_ws AND n.tipo_nota = d.tipo_nota AND n.id_nota = d.id_nota
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
       AND d.codigo_producto = p_codigo AND n.estado = 'TEMPORAL' LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo, ''), ' no está en la nota o la nota ya fue guardada.') AS msg;
    ELSE
        SET v_quitar = IF(IFNULL(p_cant, 0) <= 0, v_cantidad, LEAST(p_cant, v_cantidad));
        IF v_quitar >= v_cantidad THEN
            DELETE FROM detalle_notas_clientes
             WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
        ELSE
            UPDATE detalle_notas_clientes SET cantidad = cantidad - v_quitar, fecha = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota AND linea = v_linea;
            CALL a13_calcular_linea(p_id_cliente_ws, p_tipo, p_id_nota, v_linea);
        END IF;
        CALL a07_mover_existencia(p_id_cliente_ws, p_codigo, v_localizacion, IF(p_tipo = 'NC', -v_quitar, v_quitar));
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Drops a note that was never saved, with its lines (their stock goes back).
DROP PROCEDURE IF EXISTS a13_eliminar_temporal $$
CREATE PROCEDURE a13_eliminar_temporal(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    IF EXISTS (SELECT 1 FROM notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                              AND id_nota = p_id_nota AND estado = 'TEMPORAL') THEN
        CALL a13_mover_existencias(p_id_cliente_ws, p_tipo, p_id_nota, -1);
        DELETE FROM detalle_notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
        DELETE FROM notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
        SELECT 'EXITO' AS msg, p_id_nota AS id_nota;
    ELSE
        SELECT 'La nota no existe o ya fue guardada.' AS msg, p_id_nota AS id_nota;
    END IF;
END $$

-- The notes' part of ProcesoNCParciales / ProcesoNDParciales: number 0 opens a note with lines
-- typed on the invoice (0 when the invoice already has its cancelling credit note, -1 when the
-- invoice is not saved); a number saves that note (0; -1 when it has no lines or is not a note of
-- that invoice).
DROP PROCEDURE IF EXISTS a13_parciales $$
CREATE PROCEDURE a13_parciales(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(5), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    IF IFNULL(p_id_documento, 0) = 0 THEN
        IF NOT EXISTS (SELECT 1 FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'GUARDADA') THEN
            SELECT -1 AS resultado;
        ELSEIF a13_tiene_anulacion(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL) THEN
            SELECT 0 AS resultado;
        ELSE
            CALL a13_abrir_nota(p_id_cliente_ws, p_tipo, p_id_facturaPV, NULL, 'PARCIAL', 'TEMPORAL', p_sucursal, p_nro_terminal,
                                p_nom_localizacion, p_forma, p_motivo, p_observaciones, p_usuario, v_id);
            SELECT v_id AS resultado;
        END IF;
    ELSEIF NOT EXISTS (SELECT 1 FROM notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_documento
                                                       AND id_facturaPV = p_id_facturaPV AND estado IN ('TEMPORAL', 'GUARDADA'))
           OR NOT EXISTS (SELECT 1 FROM detalle_notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                                                AND id_nota = p_id_documento) THEN
        SELECT -1 AS resultado;
    ELSE
        UPDATE notas_clientes
           SET nom_formaPago = IFNULL(NULLIF(p_forma, ''), nom_formaPago),
               id_codigo_referencia = IFNULL(NULLIF(NULLIF(p_motivo, ''), '-'), id_codigo_referencia),
               observaciones = IFNULL(NULLIF(p_observaciones, ''), observaciones),
               estado = IF(IFNULL(p_isguardado, 'S') = 'N', estado, 'GUARDADA'),
               fecha_emision = IF(IFNULL(p_isguardado, 'S') = 'N', fecha_emision, IFNULL(fecha_emision, NOW()))
         WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_documento;
        SELECT 0 AS resultado;
    END IF;
END $$

-- Totals of a note ('0' while it has no lines).
DROP PROCEDURE IF EXISTS a13_totales $$
CREATE PROCEDURE a13_totales(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    SELECT IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total), 2)) AS SUBTOTAL,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_descuento), 2)) AS MONDESCUENTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.subtotal), 2)) AS SUBTOTALDESC,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_impuesto), 2)) AS MONIMPUESTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total_linea), 2)) AS TOTALFINAL
      FROM detalle_notas_clientes d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota;
END $$

-- The lines of a note (the screens read columns 1 code, 3 quantity, 4 price by position).
DROP PROCEDURE IF EXISTS a13_lineas $$
CREATE PROCEDURE a13_lineas(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT)
BEGIN
    SELECT d.linea AS `Línea`, d.codigo_producto AS `Código`, d.descripcion_producto AS `Producto`,
           d.cantidad AS `Cantidad`, ROUND(d.precio, 2) AS `Precio Unitario`, ROUND(d.monto_total, 2) AS `Monto Total`,
           ROUND(d.monto_descuento, 2) AS `Monto Descuento`, d.tarifa_impuesto AS `% Impuesto`,
           ROUND(d.monto_impuesto, 2) AS `Monto Impuesto`, ROUND(d.monto_total_linea, 2) AS `Total Línea`,
           d.descuento AS `% Descuento`, d.nom_localizacion AS `Localización`, d.unidad AS `Unidad`
      FROM detalle_notas_clientes d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = p_tipo AND d.id_nota = p_id_nota
     ORDER BY d.linea;
END $$

-- The key the tax authority holds for a note ('0' when it was never sent).
DROP FUNCTION IF EXISTS a13_clave_nota $$
CREATE FUNCTION a13_clave_nota(p_id_cliente_ws INT, p_tipo VARCHAR(2), p_id_nota INT, p_consecutivo VARCHAR(60)) RETURNS VARCHAR(60)
    READS SQL DATA
BEGIN
    DECLARE v_clave VARCHAR(60);
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S02' SET v_clave = NULL;
    IF IFNULL(p_consecutivo, '0') <> '0' THEN
        RETURN p_consecutivo;
    END IF;
    SELECT h.clave INTO v_clave FROM hacienda_documentos h
     WHERE h.id_cliente_ws = p_id_cliente_ws AND h.id_documentoPV = p_id_nota AND h.id_tipo_documento = IF(p_tipo = 'NC', '03', '02')
     ORDER BY h.fecha_envio DESC LIMIT 1;
    RETURN IFNULL(v_clave, '0');
END $$

-- The history of saved notes of a kind: columns read by position 0 invoice, 1 note, 2 key,
-- 3 branch, 4 terminal, 5 location, 14 rate, 20 observations, 23 motive, 24 the invoice's key. A
-- user who is not an administrator or supervisor sees only their own notes.
DROP PROCEDURE IF EXISTS a13_historico $$
CREATE PROCEDURE a13_historico(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_desde DATE, IN p_hasta DATE,
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_rol VARCHAR(2);
    SELECT rol INTO v_rol FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario;
    SELECT n.id_facturaPV AS `N° Factura`, n.id_nota AS `N° Nota`,
           a13_clave_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota, n.consecutivoMH) AS `Consecutivo Hacienda`,
           n.sucursal AS `Sucursal`, n.nro_terminal AS `N° Terminal`, n.nom_localizacion AS `Localización`,
           DATE_FORMAT(n.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, n.cliente AS `Cliente`,
           n.identificacion_cliente AS `Identificación`, IF(n.id_condicion_venta = '02', 'Crédito', 'Contado') AS `Condición`,
           n.id_moneda AS `Moneda`,
           (SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws
               AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS `Subtotal`,
           (SELECT ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws
               AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS `Descuento`,
           (SELECT ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws
               AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota) AS `Impuesto`,
           n.tipo_cambio AS `Tipo de Cambio`, ROUND(a13_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota), 2) AS `Total`,
           n.clase AS `Clase`, n.nom_formaPago AS `Forma de Pago`, n.estado AS `Estado`, n.usuario AS `Usuario`,
           n.observaciones AS `Observaciones`, IFNULL(CAST(n.id_nc_referencia AS CHAR), '') AS `NC Referencia`,
           n.id_tipo_identificacion AS `Tipo Identificación`, n.id_codigo_referencia AS `CodVerificador`,
           f.consecutivoMH AS `Referencia Factura Hacienda`
      FROM notas_clientes n
      JOIN facturas_pv f ON f.id_cliente_ws = n.id_cliente_ws AND f.id_facturaPV = n.id_facturaPV
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.estado = 'GUARDADA'
       AND n.fecha_emision >= p_desde AND n.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR n.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR n.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = '' OR n.cliente LIKE CONCAT('%', p_codigo, '%')
            OR n.identificacion_cliente LIKE CONCAT('%', p_codigo, '%')
            OR EXISTS (SELECT 1 FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota
                          AND d.id_nota = n.id_nota AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')))
       AND (IFNULL(p_usuario, '') = '' OR IFNULL(v_rol, '') IN ('01', '02') OR n.usuario = p_usuario)
     ORDER BY n.id_nota DESC;
END $$

-- Saved invoices that have no cancelling credit note yet, emitted between two dates (columns 0
-- number, 1 key, 2 branch, 3 terminal, 4 location are read by position).
DROP PROCEDURE IF EXISTS a13_documentos_sin_nc $$
CREATE PROCEDURE a13_documentos_sin_nc(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_condicion VARCHAR(5),
    IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `N° Terminal`, f.nom_localizacion AS `Localización`,
           DATE_FORMAT(f.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, f.cliente AS `Cliente`,
           f.identificacion_cliente AS `Identificación`, IFNULL(cv.condicion_venta, f.id_condicion_venta) AS `Condición`,
           f.id_moneda AS `Moneda`, ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Pendiente`,
           a13_cantidad_notas(f.id_cliente_ws, f.id_facturaPV, 'NC') AS `NCs`,
           a13_cantidad_notas(f.id_cliente_ws, f.id_facturaPV, 'ND') AS `NDs`, f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND NOT a13_tiene_anulacion(f.id_cliente_ws, 'NC', f.id_facturaPV, NULL)
       AND f.fecha_emision >= p_desde AND f.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR f.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = '' OR f.cliente LIKE CONCAT('%', p_codigo, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_codigo, '%')
            OR EXISTS (SELECT 1 FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws
                          AND d.id_facturaPV = f.id_facturaPV AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')))
     ORDER BY f.id_facturaPV DESC;
END $$

-- Saved credit notes that have no cancelling debit note yet (columns 0 invoice, 1 note, 2 key,
-- 3 branch, 4 terminal, 5 location are read by position).
DROP PROCEDURE IF EXISTS a13_nc_sin_nd $$
CREATE PROCEDURE a13_nc_sin_nd(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_condicion VARCHAR(5),
    IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    SELECT n.id_facturaPV AS `N° Factura`, n.id_nota AS `N° NC`,
           a13_clave_nota(n.id_cliente_ws, 'NC', n.id_nota, n.consecutivoMH) AS `Consecutivo Hacienda`,
           n.sucursal AS `Sucursal`, n.nro_terminal AS `N° Terminal`, n.nom_localizacion AS `Localización`,
           DATE_FORMAT(n.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, n.cliente AS `Cliente`,
           n.identificacion_cliente AS `Identificación`, n.id_moneda AS `Moneda`,
           ROUND(a13_total_nota(n.id_cliente_ws, 'NC', n.id_nota), 2) AS `Total`, n.clase AS `Clase`, n.usuario AS `Usuario`
      FROM notas_clientes n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = 'NC' AND n.estado = 'GUARDADA'
       AND NOT a13_tiene_anulacion(n.id_cliente_ws, 'ND', n.id_facturaPV, n.id_nota)
       AND n.fecha_emision >= p_desde AND n.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_condicion, '') IN ('', '-', '0') OR n.id_condicion_venta = p_condicion)
       AND (IFNULL(p_moneda, '') IN ('', '-', '0') OR n.id_moneda = p_moneda)
       AND (IFNULL(p_codigo, '') = '' OR n.cliente LIKE CONCAT('%', p_codigo, '%')
            OR n.identificacion_cliente LIKE CONCAT('%', p_codigo, '%')
            OR EXISTS (SELECT 1 FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = 'NC'
                          AND d.id_nota = n.id_nota AND d.codigo_producto LIKE CONCAT('%', p_codigo, '%')))
     ORDER BY n.id_nota DESC;
END $$

-- Stores the document a note refers to, as sent to the tax authority (true when the note exists).
DROP PROCEDURE IF EXISTS a13_referencia $$
CREATE PROCEDURE a13_referencia(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_id_nota INT, IN p_tipo_documento VARCHAR(2),
    IN p_clave VARCHAR(60), IN p_fecha_emision VARCHAR(40), IN p_codigo VARCHAR(2), IN p_razon VARCHAR(500))
BEGIN
    UPDATE notas_clientes
       SET ref_tipo_documento = p_tipo_documento, ref_clave = p_clave, ref_fecha_emision = p_fecha_emision,
           ref_codigo = p_codigo, ref_razon = p_razon
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota;
    SELECT EXISTS (SELECT 1 FROM notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = p_id_nota) AS resultado;
END $$

-- ---------------------------------------------------------------------------------------------
-- Operations
-- ---------------------------------------------------------------------------------------------

-- The motives of a note; the first row is the "nothing chosen" one the screens check for ('-').
DROP PROCEDURE IF EXISTS SelectMotivosNC $$
CREATE PROCEDURE SelectMotivosNC()
BEGIN
    SELECT '-' AS id_codigo_referencia, 'Seleccione' AS codigo_referencia
    UNION ALL
    SELECT id_codigo_referencia, CONCAT(id_codigo_referencia, ' - ', codigo_referencia) FROM codigos_referencia;
END $$

-- The credit note that cancels what is left of a whole invoice (every line not yet credited):
-- saved at once, the goods go back; answers its number, 0 when the invoice already has one or
-- nothing is left to credit, -1 when the invoice is not saved.
DROP PROCEDURE IF EXISTS ProcesoNCClientes $$
CREATE PROCEDURE ProcesoNCClientes(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    IF NOT EXISTS (SELECT 1 FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND estado = 'GUARDADA') THEN
        SELECT -1 AS resultado;
    ELSEIF a13_tiene_anulacion(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL)
           OR NOT EXISTS (SELECT 1 FROM detalle_facturas_pv d WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
                             AND d.cantidad > a13_cantidad_acreditada(p_id_cliente_ws, p_id_facturaPV, d.codigo_producto, NULL)) THEN
        SELECT 0 AS resultado;
    ELSE
        CALL a13_abrir_nota(p_id_cliente_ws, 'NC', p_id_facturaPV, NULL, 'ANULACION', 'GUARDADA', p_sucursal, p_nro_terminal,
                            p_nom_localizacion, p_forma, IFNULL(NULLIF(NULLIF(p_motivo, ''), '-'), '01'), p_observaciones, p_usuario, v_id);
        INSERT INTO detalle_notas_clientes (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
            nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, exento, exoneracion_tipo,
            exoneracion_autorizacion, exoneracion_institucion, exoneracion_porcentaje, exoneracion_fecha, usuario, fecha)
        SELECT d.id_cliente_ws, 'NC', v_id, d.linea, d.codigo_producto, d.descripcion_producto, d.nom_localizacion, d.unidad,
               d.cantidad - a13_cantidad_acreditada(p_id_cliente_ws, p_id_facturaPV, d.codigo_producto, v_id),
               d.precio_unitario, d.descuento_producto + d.descuento_factura, d.codigo_tarifa_iva, d.tarifa_impuesto, d.exento,
               IF(d.exonerado = 1, d.exoneracion_tipo, ''), IF(d.exonerado = 1, d.exoneracion_autorizacion, ''),
               IF(d.exonerado = 1, d.exoneracion_institucion, ''), IF(d.exonerado = 1, d.exoneracion_porcentaje, 0),
               IF(d.exonerado = 1, d.exoneracion_fecha, ''), IFNULL(p_usuario, ''), NOW()
          FROM detalle_facturas_pv d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
           AND d.cantidad > a13_cantidad_acreditada(p_id_cliente_ws, p_id_facturaPV, d.codigo_producto, v_id);
        UPDATE detalle_notas_clientes d
           SET d.monto_total = ROUND(d.cantidad * d.precio, 5),
               d.monto_descuento = ROUND(d.cantidad * d.precio * d.descuento / 100, 5),
               d.subtotal = ROUND(d.cantidad * d.precio * (1 - d.descuento / 100), 5),
               d.monto_impuesto = IF(d.exento = '1', 0, ROUND(d.cantidad * d.precio * (1 - d.descuento / 100)
                                                              * GREATEST(d.tarifa_impuesto - d.exoneracion_porcentaje, 0) / 100, 5))
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = 'NC' AND d.id_nota = v_id;
        UPDATE detalle_notas_clientes d SET d.monto_total_linea = d.subtotal + d.monto_impuesto
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = 'NC' AND d.id_nota = v_id;
        CALL a13_mover_existencias(p_id_cliente_ws, 'NC', v_id, 1);
        SELECT v_id AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoNCParciales $$
CREATE PROCEDURE ProcesoNCParciales(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_consecutivoMH VARCHAR(60), IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_parciales(p_id_cliente_ws, 'NC', p_id_facturaPV, p_id_documento, p_sucursal, p_nro_terminal, p_nom_localizacion,
                       p_forma, p_motivo, p_observaciones, IF(IFNULL(p_id_documento, 0) = 0, 'N', 'S'), p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoDetalleNCClientes $$
CREATE PROCEDURE ProcesoDetalleNCClientes(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_fecha_exo VARCHAR(40), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_detalle_nota(p_id_cliente_ws, 'NC', p_id_nota, p_codigo, p_nom_localizacion, p_cant, p_descuento, p_precio,
                          p_isexonerado, p_exoneracion_activa, p_tipo_exo, p_autorizacion, p_institucion, p_porcentaje, p_fecha_exo, p_usuario);
END $$

DROP PROCEDURE IF EXISTS EliminarLineaNCCliente $$
CREATE PROCEDURE EliminarLineaNCCliente(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_eliminar_linea(p_id_cliente_ws, 'NC', p_id_documento, p_codigo, p_cant);
END $$

DROP PROCEDURE IF EXISTS EliminarNCCLIENTESTemporal $$
CREATE PROCEDURE EliminarNCCLIENTESTemporal(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_eliminar_temporal(p_id_cliente_ws, 'NC', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNCTotales $$
CREATE PROCEDURE SelectNCTotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_id_factura INT)
BEGIN
    CALL a13_totales(p_id_cliente_ws, 'NC', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNCCLIENTESUbicaGrid $$
CREATE PROCEDURE SelectProductosNCCLIENTESUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL a13_lineas(p_id_cliente_ws, 'NC', p_num_documento);
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosSinNotaCreditoAnulacion $$
CREATE PROCEDURE SelectDocumentosSinNotaCreditoAnulacion(IN p_id_cliente_ws INT)
BEGIN
    CALL a13_documentos_sin_nc(p_id_cliente_ws, '2000-01-01', CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelectDocumentosSinNotaCreditoAnulacionFiltro $$
CREATE PROCEDURE SelectDocumentosSinNotaCreditoAnulacionFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    CALL a13_documentos_sin_nc(p_id_cliente_ws, IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), '2000-01-01'),
                               IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE()), p_condicion, p_moneda, p_codigo);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNCClientesInicial $$
CREATE PROCEDURE SelecthistoricoNCClientesInicial(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_historico(p_id_cliente_ws, 'NC', DATE_SUB(CURDATE(), INTERVAL 30 DAY), CURDATE(), '', '', '', p_usuario);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNCClientes $$
CREATE PROCEDURE SelecthistoricoNCClientes(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_historico(p_id_cliente_ws, 'NC', IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), '2000-01-01'),
                       IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE()), p_condicion, p_moneda, p_codigo, p_usuario);
END $$

DROP PROCEDURE IF EXISTS InsertDocumentoReferenciaNC $$
CREATE PROCEDURE InsertDocumentoReferenciaNC(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_tipo_documento VARCHAR(2),
    IN p_clave VARCHAR(60), IN p_fecha_emision VARCHAR(40), IN p_codigo VARCHAR(2), IN p_razon VARCHAR(500),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_referencia(p_id_cliente_ws, 'NC', p_id_nota, p_tipo_documento, p_clave, p_fecha_emision, p_codigo, p_razon);
END $$

-- The debit note that cancels a saved credit note (all its lines, the goods go out again): answers
-- its number, 0 when the credit note already has one, -1 when there is no such saved credit note.
-- (The program sends the credit note's number where the contract names id_facturaPV.)
DROP PROCEDURE IF EXISTS ProcesoNDClientes $$
CREATE PROCEDURE ProcesoNDClientes(IN p_id_cliente_ws INT, IN p_id_nc INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_forma VARCHAR(100), IN p_motivo VARCHAR(2), IN p_observaciones VARCHAR(1000),
    IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_id INT;
    DECLARE v_factura INT;
    SELECT id_facturaPV INTO v_factura FROM notas_clientes
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = 'NC' AND id_nota = p_id_nc AND estado = 'GUARDADA';
    IF v_factura IS NULL THEN
        SELECT -1 AS resultado;
    ELSEIF a13_tiene_anulacion(p_id_cliente_ws, 'ND', v_factura, p_id_nc) THEN
        SELECT 0 AS resultado;
    ELSE
        CALL a13_abrir_nota(p_id_cliente_ws, 'ND', v_factura, p_id_nc, 'ANULACION', 'GUARDADA', p_sucursal, p_nro_terminal,
                            p_nom_localizacion, p_forma, IFNULL(NULLIF(NULLIF(p_motivo, ''), '-'), '01'), p_observaciones, p_usuario, v_id);
        INSERT INTO detalle_notas_clientes (id_cliente_ws, tipo_nota, id_nota, linea, codigo_producto, descripcion_producto,
            nom_localizacion, unidad, cantidad, precio, descuento, codigo_tarifa_iva, tarifa_impuesto, exento, exoneracion_tipo,
            exoneracion_autorizacion, exoneracion_institucion, exoneracion_porcentaje, exoneracion_fecha, monto_total, monto_descuento,
            subtotal, monto_impuesto, monto_total_linea, usuario, fecha)
        SELECT d.id_cliente_ws, 'ND', v_id, d.linea, d.codigo_producto, d.descripcion_producto, d.nom_localizacion, d.unidad,
               d.cantidad, d.precio, d.descuento, d.codigo_tarifa_iva, d.tarifa_impuesto, d.exento, d.exoneracion_tipo,
               d.exoneracion_autorizacion, d.exoneracion_institucion, d.exoneracion_porcentaje, d.exoneracion_fecha, d.monto_total,
               d.monto_descuento, d.subtotal, d.monto_impuesto, d.monto_total_linea, IFNULL(p_usuario, ''), NOW()
          FROM detalle_notas_clientes d
         WHERE d.id_cliente_ws = p_id_cliente_ws AND d.tipo_nota = 'NC' AND d.id_nota = p_id_nc;
        CALL a13_mover_existencias(p_id_cliente_ws, 'ND', v_id, 1);
        SELECT v_id AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoNDParciales $$
CREATE PROCEDURE ProcesoNDParciales(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_consecutivoMH VARCHAR(60), IN p_id_tipo_identificacion VARCHAR(2), IN p_identificacion VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300), IN p_forma VARCHAR(100),
    IN p_motivo VARCHAR(2), IN p_id_condicion_venta VARCHAR(2), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(2),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(1),
    IN p_codigo_afiliado VARCHAR(50), IN p_zona VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_parciales(p_id_cliente_ws, 'ND', p_id_facturaPV, p_id_documento, p_sucursal, p_nro_terminal, p_nom_localizacion,
                       p_forma, p_motivo, p_observaciones, IF(IFNULL(p_id_documento, 0) = 0, 'N', 'S'), p_usuario);
END $$

DROP PROCEDURE IF EXISTS ProcesoDetalleNDClientes $$
CREATE PROCEDURE ProcesoDetalleNDClientes(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(9,3), IN p_precio DECIMAL(18,5),
    IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_tipo_exo VARCHAR(2), IN p_autorizacion VARCHAR(100),
    IN p_institucion VARCHAR(300), IN p_porcentaje INT, IN p_fecha_exo VARCHAR(40), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_detalle_nota(p_id_cliente_ws, 'ND', p_id_nota, p_codigo, p_nom_localizacion, p_cant, p_descuento, p_precio,
                          p_isexonerado, p_exoneracion_activa, p_tipo_exo, p_autorizacion, p_institucion, p_porcentaje, p_fecha_exo, p_usuario);
END $$

DROP PROCEDURE IF EXISTS EliminarLineaNDCliente $$
CREATE PROCEDURE EliminarLineaNDCliente(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT, IN p_codigo VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_eliminar_linea(p_id_cliente_ws, 'ND', p_id_documento, p_codigo, p_cant);
END $$

DROP PROCEDURE IF EXISTS EliminarNDCLIENTESTemporal $$
CREATE PROCEDURE EliminarNDCLIENTESTemporal(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_documento INT,
    IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_eliminar_temporal(p_id_cliente_ws, 'ND', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNDTotales $$
CREATE PROCEDURE SelectNDTotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_id_documento INT, IN p_id_factura INT)
BEGIN
    CALL a13_totales(p_id_cliente_ws, 'ND', p_id_documento);
END $$

DROP PROCEDURE IF EXISTS SelectProductosNDCLIENTESUbicaGrid $$
CREATE PROCEDURE SelectProductosNDCLIENTESUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    CALL a13_lineas(p_id_cliente_ws, 'ND', p_num_documento);
END $$

DROP PROCEDURE IF EXISTS SelectNCSinNotaDebitoAnulacion $$
CREATE PROCEDURE SelectNCSinNotaDebitoAnulacion(IN p_id_cliente_ws INT)
BEGIN
    CALL a13_nc_sin_nd(p_id_cliente_ws, '2000-01-01', CURDATE(), '', '', '');
END $$

DROP PROCEDURE IF EXISTS SelectNCSinNotaDebitoAnulacionFiltro $$
CREATE PROCEDURE SelectNCSinNotaDebitoAnulacionFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50))
BEGIN
    CALL a13_nc_sin_nd(p_id_cliente_ws, IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), '2000-01-01'),
                       IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE()), p_condicion, p_moneda, p_codigo);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNDClientesInicial $$
CREATE PROCEDURE SelecthistoricoNDClientesInicial(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_historico(p_id_cliente_ws, 'ND', DATE_SUB(CURDATE(), INTERVAL 30 DAY), CURDATE(), '', '', '', p_usuario);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoNDClientes $$
CREATE PROCEDURE SelecthistoricoNDClientes(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion VARCHAR(5), IN p_moneda VARCHAR(5), IN p_codigo VARCHAR(50), IN p_usuario VARCHAR(50))
BEGIN
    CALL a13_historico(p_id_cliente_ws, 'ND', IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), '2000-01-01'),
                       IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE()), p_condicion, p_moneda, p_codigo, p_usuario);
END $$

DROP PROCEDURE IF EXISTS InsertDocumentoReferenciaND $$
CREATE PROCEDURE InsertDocumentoReferenciaND(IN p_id_cliente_ws INT, IN p_id_nota INT, IN p_tipo_documento VARCHAR(2),
    IN p_clave VARCHAR(60), IN p_fecha_emision VARCHAR(40), IN p_codigo VARCHAR(2), IN p_razon VARCHAR(500),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    CALL a13_referencia(p_id_cliente_ws, 'ND', p_id_nota, p_tipo_documento, p_clave, p_fecha_emision, p_codigo, p_razon);
END $$

DELIMITER ;
