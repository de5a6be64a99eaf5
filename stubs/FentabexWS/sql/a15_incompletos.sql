-- Stand-in for the remote service FentabexToolsService, area A15 (incomplete documents): the sales
-- invoices (a07_ventas.sql), purchases (a11_compras.sql), customers' credit and debit notes
-- (a13_nc_nd_clientes.sql) and suppliers' credit and debit notes (a14_nc_nd_proveedores.sql) left
-- unfinished (estado TEMPORAL: opened and never saved), and their reversal. Reversing one marks it
-- REVERSADA, so it leaves every list, and undoes what its lines did to the stock while it was being
-- built (the purchase's lines had added their quantities, a customer's NC line had put goods back
-- and an ND line taken them out, a supplier's NC line had taken goods out and an ND line added
-- them; an unsaved sale moves no stock). Each reversal is written to documentos_reversados (who,
-- when, what), which the event log (a17_reportes.sql) lists. The program sends the chosen documents
-- as a table (JSON rows: id_facturaPV, [id_DocumentoPV,] sucursal, nro_terminal, nom_localizacion);
-- the answer lists each one with what was done. Idempotent.
USE fentabexws;

CREATE TABLE IF NOT EXISTS documentos_reversados (
    id INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    -- FACTURA, COMPRA, NC_CLIENTE, ND_CLIENTE, NC_PROVEEDOR, ND_PROVEEDOR
    tipo_documento VARCHAR(20) NOT NULL,
    id_documento INT NOT NULL,
    id_facturaPV INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '',
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    monto DECIMAL(18,5) NOT NULL DEFAULT 0,
    usuario_documento VARCHAR(50) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL,
    fecha DATETIME NOT NULL,
    KEY ix_documentos_reversados (id_cliente_ws, fecha)
);

DELIMITER $$

-- The documents the program sent, as rows (id_DocumentoPV is 0 for invoices and purchases).
DROP PROCEDURE IF EXISTS a15_leer_documentos $$
CREATE PROCEDURE a15_leer_documentos(IN p_documentos LONGTEXT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS a15_documentos;
    CREATE TEMPORARY TABLE a15_documentos (
        orden INT, id_facturaPV INT, id_documento INT, sucursal VARCHAR(5), nro_terminal VARCHAR(10), nom_localizacion VARCHAR(100),
        resultado VARCHAR(200) NULL);
    INSERT INTO a15_documentos (orden, id_facturaPV, id_documento, sucursal, nro_terminal, nom_localizacion)
    SELECT j.orden, CAST(NULLIF(j.id_facturaPV, '') AS SIGNED), CAST(IFNULL(NULLIF(j.id_documento, ''), '0') AS SIGNED),
           IFNULL(j.sucursal, ''), IFNULL(j.nro_terminal, ''), IFNULL(j.nom_localizacion, '')
      FROM JSON_TABLE(IFNULL(NULLIF(p_documentos, ''), '[]'), '$[*]' COLUMNS (
             orden FOR ORDINALITY,
             id_facturaPV VARCHAR(20) PATH '$.id_facturaPV',
             id_documento VARCHAR(20) PATH '$.id_DocumentoPV',
             sucursal VARCHAR(5) PATH '$.sucursal',
             nro_terminal VARCHAR(10) PATH '$.nro_terminal',
             nom_localizacion VARCHAR(100) PATH '$.nom_localizacion')) j;
END $$

-- What the reversal answers: each document sent and what was done with it.
DROP PROCEDURE IF EXISTS a15_respuesta $$
CREATE PROCEDURE a15_respuesta()
BEGIN
    SELECT id_facturaPV, id_documento AS id_DocumentoPV, sucursal, nro_terminal, nom_localizacion, resultado
      FROM a15_documentos ORDER BY orden;
    DROP TEMPORARY TABLE IF EXISTS a15_documentos;
END $$

-- ---------------------------------------------------------------------------------------------
-- Sales invoices
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectFacturasIncompletas $$
CREATE PROCEDURE SelectFacturasIncompletas(IN p_id_cliente_ws INT)
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.sucursal AS `Sucursal`, f.nro_terminal AS `N° Terminal`,
           f.nom_localizacion AS `Localización`, DATE_FORMAT(f.fecha_creacion, '%d/%m/%Y %H:%i') AS `Fecha Creación`,
           f.cliente AS `Cliente`, f.id_moneda AS `Moneda`,
           (SELECT COUNT(*) FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Líneas`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total`, f.usuario AS `Usuario`
      FROM facturas_pv f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL'
     ORDER BY f.id_facturaPV;
END $$

DROP PROCEDURE IF EXISTS ReversarFacturasIncompletas $$
CREATE PROCEDURE ReversarFacturasIncompletas(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_leer_documentos(p_facturas);
    INSERT INTO documentos_reversados (id_cliente_ws, tipo_documento, id_documento, id_facturaPV, sucursal, nro_terminal,
                                       nom_localizacion, monto, usuario_documento, usuario, fecha)
    SELECT f.id_cliente_ws, 'FACTURA', f.id_facturaPV, f.id_facturaPV, f.sucursal, f.nro_terminal, f.nom_localizacion,
           a07_total_factura(f.id_cliente_ws, f.id_facturaPV), f.usuario, IFNULL(p_usuario, ''), NOW()
      FROM facturas_pv f JOIN a15_documentos x ON x.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL';
    UPDATE a15_documentos x
      LEFT JOIN facturas_pv f ON f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = x.id_facturaPV
       SET x.resultado = IF(f.estado = 'TEMPORAL', 'REVERSADA', IF(f.id_facturaPV IS NULL, 'La factura no existe.',
                            CONCAT('La factura no está incompleta (', f.estado, ').')));
    UPDATE facturas_pv f JOIN a15_documentos x ON x.id_facturaPV = f.id_facturaPV
       SET f.estado = 'REVERSADA', f.fecha_modifica = NOW()
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL';
    CALL a15_respuesta();
END $$

-- ---------------------------------------------------------------------------------------------
-- Purchases
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectFacturasCompraIncompletas $$
CREATE PROCEDURE SelectFacturasCompraIncompletas(IN p_id_cliente_ws INT)
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.sucursal AS `Sucursal`, f.nro_terminal AS `N° Terminal`,
           f.nom_localizacion AS `Localización`, DATE_FORMAT(f.fecha_creacion, '%d/%m/%Y %H:%i') AS `Fecha Creación`,
           f.cliente AS `Proveedor`, f.id_moneda AS `Moneda`,
           (SELECT COUNT(*) FROM detalle_facturas_compra d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV) AS `Líneas`,
           ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total`, f.usuario AS `Usuario`
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL'
     ORDER BY f.id_facturaPV;
END $$

DROP PROCEDURE IF EXISTS ReversarFacturasCompraIncompletas $$
CREATE PROCEDURE ReversarFacturasCompraIncompletas(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_leer_documentos(p_facturas);
    INSERT INTO documentos_reversados (id_cliente_ws, tipo_documento, id_documento, id_facturaPV, sucursal, nro_terminal,
                                       nom_localizacion, monto, usuario_documento, usuario, fecha)
    SELECT f.id_cliente_ws, 'COMPRA', f.id_facturaPV, f.id_facturaPV, f.sucursal, f.nro_terminal, f.nom_localizacion,
           a11_total_compra(f.id_cliente_ws, f.id_facturaPV), f.usuario, IFNULL(p_usuario, ''), NOW()
      FROM facturas_compra f JOIN a15_documentos x ON x.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL';
    UPDATE a15_documentos x
      LEFT JOIN facturas_compra f ON f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = x.id_facturaPV
       SET x.resultado = IF(f.estado = 'TEMPORAL', 'REVERSADA', IF(f.id_facturaPV IS NULL, 'La factura de compra no existe.',
                            CONCAT('La factura de compra no está incompleta (', f.estado, ').')));
    -- The purchase's lines had added their quantities to the stock as they were written.
    UPDATE productos_pv p
      JOIN (SELECT d.codigo_producto, d.nom_localizacion, SUM(d.cantidad) AS cantidad
              FROM detalle_facturas_compra d
              JOIN facturas_compra f ON f.id_cliente_ws = d.id_cliente_ws AND f.id_facturaPV = d.id_facturaPV
              JOIN a15_documentos x ON x.id_facturaPV = f.id_facturaPV
             WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL'
             GROUP BY d.codigo_producto, d.nom_localizacion) m
        ON m.codigo_producto = p.codigo_producto AND m.nom_localizacion = p.nom_localizacion
       SET p.existencia_actual = p.existencia_actual - m.cantidad
     WHERE p.id_cliente_ws = p_id_cliente_ws;
    UPDATE facturas_compra f JOIN a15_documentos x ON x.id_facturaPV = f.id_facturaPV
       SET f.estado = 'REVERSADA', f.fecha_modifica = NOW()
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'TEMPORAL';
    CALL a15_respuesta();
END $$

-- ---------------------------------------------------------------------------------------------
-- Customers' notes (NC / ND)
-- ---------------------------------------------------------------------------------------------

-- The unfinished notes of a kind: columns "N° Factura", "id_DocumentoPV" (the note), "Sucursal",
-- "N° Terminal", "Localización" are read by name.
DROP PROCEDURE IF EXISTS a15_notas_clientes $$
CREATE PROCEDURE a15_notas_clientes(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2))
BEGIN
    SELECT n.id_facturaPV AS `N° Factura`, n.id_nota AS `id_DocumentoPV`, n.sucursal AS `Sucursal`,
           n.nro_terminal AS `N° Terminal`, n.nom_localizacion AS `Localización`,
           DATE_FORMAT(n.fecha_creacion, '%d/%m/%Y %H:%i') AS `Fecha Creación`, n.cliente AS `Cliente`, n.id_moneda AS `Moneda`,
           (SELECT COUNT(*) FROM detalle_notas_clientes d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota
               AND d.id_nota = n.id_nota) AS `Líneas`,
           ROUND(a13_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota), 2) AS `Total`, n.observaciones AS `Observaciones`,
           n.usuario AS `Usuario`
      FROM notas_clientes n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.estado = 'TEMPORAL'
     ORDER BY n.id_nota;
END $$

DROP PROCEDURE IF EXISTS a15_reversar_notas_clientes $$
CREATE PROCEDURE a15_reversar_notas_clientes(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_documentos LONGTEXT,
    IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_orden INT DEFAULT 0;
    DECLARE v_nota INT;
    CALL a15_leer_documentos(p_documentos);
    UPDATE a15_documentos x
      LEFT JOIN notas_clientes n ON n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.id_nota = x.id_documento
       SET x.resultado = IF(n.estado = 'TEMPORAL', 'REVERSADA', IF(n.id_nota IS NULL, 'La nota no existe.',
                            CONCAT('La nota no está incompleta (', n.estado, ').')));
    WHILE v_orden IS NOT NULL DO
        SET v_nota = NULL;
        SELECT x.orden, x.id_documento INTO v_orden, v_nota FROM a15_documentos x
         WHERE x.orden > v_orden AND x.resultado = 'REVERSADA' ORDER BY x.orden LIMIT 1;
        IF v_nota IS NULL THEN
            SET v_orden = NULL;
        ELSEIF EXISTS (SELECT 1 FROM notas_clientes WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                                      AND id_nota = v_nota AND estado = 'TEMPORAL') THEN
            INSERT INTO documentos_reversados (id_cliente_ws, tipo_documento, id_documento, id_facturaPV, sucursal, nro_terminal,
                                               nom_localizacion, monto, usuario_documento, usuario, fecha)
            SELECT n.id_cliente_ws, CONCAT(p_tipo, '_CLIENTE'), n.id_nota, n.id_facturaPV, n.sucursal, n.nro_terminal,
                   n.nom_localizacion, a13_total_nota(n.id_cliente_ws, p_tipo, n.id_nota), n.usuario, IFNULL(p_usuario, ''), NOW()
              FROM notas_clientes n WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.id_nota = v_nota;
            CALL a13_mover_existencias(p_id_cliente_ws, p_tipo, v_nota, -1);
            UPDATE notas_clientes SET estado = 'REVERSADA', usuario_reverso = IFNULL(p_usuario, ''), fecha_reverso = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = v_nota;
        END IF;
    END WHILE;
    CALL a15_respuesta();
END $$

DROP PROCEDURE IF EXISTS SelectNCIncompletasClientes $$
CREATE PROCEDURE SelectNCIncompletasClientes(IN p_id_cliente_ws INT)
BEGIN
    CALL a15_notas_clientes(p_id_cliente_ws, 'NC');
END $$

DROP PROCEDURE IF EXISTS SelectNDIncompletasClientes $$
CREATE PROCEDURE SelectNDIncompletasClientes(IN p_id_cliente_ws INT)
BEGIN
    CALL a15_notas_clientes(p_id_cliente_ws, 'ND');
END $$

DROP PROCEDURE IF EXISTS ReversarNCIncompletasClientes $$
CREATE PROCEDURE ReversarNCIncompletasClientes(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_reversar_notas_clientes(p_id_cliente_ws, 'NC', p_facturas, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ReversarNDIncompletasClientes $$
CREATE PROCEDURE ReversarNDIncompletasClientes(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_reversar_notas_clientes(p_id_cliente_ws, 'ND', p_facturas, p_usuario);
END $$

-- ---------------------------------------------------------------------------------------------
-- Suppliers' notes (NC / ND, a14's notas_proveedores)
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS a15_notas_proveedores $$
CREATE PROCEDURE a15_notas_proveedores(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2))
BEGIN
    SELECT n.id_facturaPV AS `N° Factura`, n.id_nota AS `id_DocumentoPV`, n.sucursal AS `Sucursal`,
           n.nro_terminal AS `N° Terminal`, n.nom_localizacion AS `Localización`,
           DATE_FORMAT(n.fecha_creacion, '%d/%m/%Y %H:%i') AS `Fecha Creación`, n.cliente AS `Proveedor`, n.id_moneda AS `Moneda`,
           (SELECT COUNT(*) FROM detalle_notas_proveedores d WHERE d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota
               AND d.id_nota = n.id_nota) AS `Líneas`,
           ROUND(a14_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota), 2) AS `Total`, n.observaciones AS `Observaciones`,
           n.usuario AS `Usuario`
      FROM notas_proveedores n
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.estado = 'TEMPORAL'
     ORDER BY n.id_nota;
END $$

DROP PROCEDURE IF EXISTS a15_reversar_notas_proveedores $$
CREATE PROCEDURE a15_reversar_notas_proveedores(IN p_id_cliente_ws INT, IN p_tipo VARCHAR(2), IN p_documentos LONGTEXT,
    IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_orden INT DEFAULT 0;
    DECLARE v_nota INT;
    CALL a15_leer_documentos(p_documentos);
    UPDATE a15_documentos x
      LEFT JOIN notas_proveedores n ON n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.id_nota = x.id_documento
       SET x.resultado = IF(n.estado = 'TEMPORAL', 'REVERSADA', IF(n.id_nota IS NULL, 'La nota no existe.',
                            CONCAT('La nota no está incompleta (', n.estado, ').')));
    WHILE v_orden IS NOT NULL DO
        SET v_nota = NULL;
        SELECT x.orden, x.id_documento INTO v_orden, v_nota FROM a15_documentos x
         WHERE x.orden > v_orden AND x.resultado = 'REVERSADA' ORDER BY x.orden LIMIT 1;
        IF v_nota IS NULL THEN
            SET v_orden = NULL;
        ELSEIF EXISTS (SELECT 1 FROM notas_proveedores WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo
                                                         AND id_nota = v_nota AND estado = 'TEMPORAL') THEN
            INSERT INTO documentos_reversados (id_cliente_ws, tipo_documento, id_documento, id_facturaPV, sucursal, nro_terminal,
                                               nom_localizacion, monto, usuario_documento, usuario, fecha)
            SELECT n.id_cliente_ws, CONCAT(p_tipo, '_PROVEEDOR'), n.id_nota, n.id_facturaPV, n.sucursal, n.nro_terminal,
                   n.nom_localizacion, a14_total_nota(n.id_cliente_ws, p_tipo, n.id_nota), n.usuario, IFNULL(p_usuario, ''), NOW()
              FROM notas_proveedores n WHERE n.id_cliente_ws = p_id_cliente_ws AND n.tipo_nota = p_tipo AND n.id_nota = v_nota;
            CALL a14_mover_existencias(p_id_cliente_ws, p_tipo, v_nota, -1);
            UPDATE notas_proveedores SET estado = 'REVERSADA'
             WHERE id_cliente_ws = p_id_cliente_ws AND tipo_nota = p_tipo AND id_nota = v_nota;
        END IF;
    END WHILE;
    CALL a15_respuesta();
END $$

DROP PROCEDURE IF EXISTS SelectNCIncompletasProveedores $$
CREATE PROCEDURE SelectNCIncompletasProveedores(IN p_id_cliente_ws INT)
BEGIN
    CALL a15_notas_proveedores(p_id_cliente_ws, 'NC');
END $$

DROP PROCEDURE IF EXISTS SelectNDIncompletasProveedores $$
CREATE PROCEDURE SelectNDIncompletasProveedores(IN p_id_cliente_ws INT)
BEGIN
    CALL a15_notas_proveedores(p_id_cliente_ws, 'ND');
END $$

DROP PROCEDURE IF EXISTS ReversarNCIncompletasProveedores $$
CREATE PROCEDURE ReversarNCIncompletasProveedores(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_reversar_notas_proveedores(p_id_cliente_ws, 'NC', p_facturas, p_usuario);
END $$

DROP PROCEDURE IF EXISTS ReversarNDIncompletasProveedores $$
CREATE PROCEDURE ReversarNDIncompletasProveedores(IN p_id_cliente_ws INT, IN p_facturas LONGTEXT, IN p_usuario VARCHAR(50),
    IN p_zona VARCHAR(100))
BEGIN
    CALL a15_reversar_notas_proveedores(p_id_cliente_ws, 'ND', p_facturas, p_usuario);
END $$

DELIMITER ;
