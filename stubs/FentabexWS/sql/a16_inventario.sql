-- Stand-in for the remote service FentabexToolsService, area A16 (inventory): the entry and exit
-- orders of the stock (header, lines that move the stock of the products of a03 productos_pv, their
-- printed ticket), the transfers between locations (an exit order and its related entry order),
-- the movements report, the current stock, the products about to run out and the missing ones, the
-- movements of a product (sales, purchases and orders) and of a composite product, and the price
-- history with its rises and falls (hist_cambios_precio of a03_productos.sql). Idempotent; loaded
-- by FentabexWS.
USE fentabexws;

-- The reasons of a movement (id_tipo_ajuste) for entries (E) and exits (S). 8 and 1 are the ones the
-- product screen records when its stock is typed; 6 and 11 are the two halves of a transfer.
CREATE TABLE IF NOT EXISTS tipos_movimientos_pv (
    id_tipo_ajuste INT PRIMARY KEY,
    tipo_movimiento VARCHAR(1) NOT NULL,
    nombre_ajuste VARCHAR(150) NOT NULL
);
INSERT IGNORE INTO tipos_movimientos_pv VALUES
    (1, 'S', 'Ajuste manual de existencia (salida)'), (2, 'S', 'Merma o producto dañado'), (3, 'S', 'Producto vencido'),
    (4, 'S', 'Consumo interno'), (5, 'S', 'Devolución a proveedor'), (6, 'S', 'Traslado a otra localización'),
    (7, 'S', 'Faltante en inventario físico'),
    (8, 'E', 'Carga o ajuste manual de existencia (entrada)'), (9, 'E', 'Ingreso de mercadería'), (10, 'E', 'Devolución de cliente'),
    (11, 'E', 'Entrada por traslado entre localizaciones'), (12, 'E', 'Sobrante en inventario físico');

-- An entry (E) or exit (S) order; num_documento counts per company. A transfer is an exit order
-- whose num_documento_relacionado is the entry order of the destination (and the other way round).
CREATE TABLE IF NOT EXISTS ordenes_es (
    id_cliente_ws INT NOT NULL,
    num_documento INT NOT NULL,
    fecha DATE NOT NULL,
    tipo_movimiento VARCHAR(1) NOT NULL,
    id_tipo_ajuste INT NOT NULL,
    usuario_acepta VARCHAR(50) NOT NULL DEFAULT '',
    usuario_origen VARCHAR(50) NOT NULL DEFAULT '',
    usuario_destino VARCHAR(50) NOT NULL DEFAULT '',
    nom_localizacion_origen VARCHAR(100) NOT NULL,
    nom_localizacion_destino VARCHAR(100) NOT NULL,
    num_documento_relacionado INT NOT NULL DEFAULT 0,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    ind_anular VARCHAR(1) NOT NULL DEFAULT '0',
    impresiones INT NOT NULL DEFAULT 0,
    fecha_impresion DATETIME NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_registro DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, num_documento)
);

-- The products of an order: each added quantity moved the product's stock at nom_localizacion.
CREATE TABLE IF NOT EXISTS ordenes_es_detalle (
    id_cliente_ws INT NOT NULL,
    num_documento INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    tipo_movimiento VARCHAR(1) NOT NULL,
    cantidad DECIMAL(18,3) NOT NULL,
    activo VARCHAR(1) NOT NULL DEFAULT '1',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, num_documento, codigo_producto, nom_localizacion)
);

DELIMITER $$

-- A date the screens send: dd/MM/yyyy (or d/M/yyyy), or yyyy-MM-dd; NULL if it is neither.
DROP FUNCTION IF EXISTS a16_fecha $$
CREATE FUNCTION a16_fecha(p_texto VARCHAR(40)) RETURNS DATE DETERMINISTIC
BEGIN
    DECLARE v_texto VARCHAR(40) DEFAULT TRIM(SUBSTRING_INDEX(IFNULL(p_texto, ''), ' ', 1));
    IF v_texto REGEXP '^[0-9]{1,2}/[0-9]{1,2}/[0-9]{4}$' THEN
        RETURN STR_TO_DATE(v_texto, '%d/%m/%Y');
    ELSEIF v_texto REGEXP '^[0-9]{4}-[0-9]{1,2}-[0-9]{1,2}$' THEN
        RETURN STR_TO_DATE(v_texto, '%Y-%m-%d');
    END IF;
    RETURN NULL;
END $$

-- Moves the stock of a product at a location (negative = out); a composite product moves its parts.
DROP PROCEDURE IF EXISTS a16_mover_existencia $$
CREATE PROCEDURE a16_mover_existencia(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_localizacion VARCHAR(100),
    IN p_cantidad DECIMAL(18,3))
BEGIN
    IF EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo
                AND nom_localizacion = p_localizacion AND compuesto IN ('1', 'S'))
       AND EXISTS (SELECT 1 FROM productos_compuestos_detalle WHERE id_cliente_ws = p_id_cliente_ws
                    AND codigo_producto_padre = p_codigo AND nom_localizacion_padre = p_localizacion) THEN
        CALL a03_mover_existencia_compuesto(p_id_cliente_ws, p_codigo, p_localizacion, p_cantidad);
    ELSE
        UPDATE productos_pv SET existencia_actual = existencia_actual + p_cantidad
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo AND nom_localizacion = p_localizacion;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Orders.
-- ---------------------------------------------------------------------------------------------

-- The company's active locations for the origin/destination lists (A04's operation, which no other
-- file writes): shown as Localización, kept as codigo.
DROP PROCEDURE IF EXISTS SelectUbicacionesClienteWS $$
CREATE PROCEDURE SelectUbicacionesClienteWS(IN p_id_cliente_ws INT)
BEGIN
    SELECT nom_localizacion AS `Localización`, nom_localizacion AS codigo
      FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND activo = 1 ORDER BY nom_localizacion;
END $$

DROP PROCEDURE IF EXISTS SelectTipos_movimientospv $$
CREATE PROCEDURE SelectTipos_movimientospv(IN p_id_tipo_movimiento VARCHAR(1))
BEGIN
    SELECT id_tipo_ajuste, nombre_ajuste
      FROM (SELECT 0 AS id_tipo_ajuste, 'Seleccionar...' AS nombre_ajuste
            UNION ALL
            SELECT id_tipo_ajuste, nombre_ajuste FROM tipos_movimientos_pv
             WHERE IFNULL(p_id_tipo_movimiento, '') = '' OR tipo_movimiento = p_id_tipo_movimiento) x
     ORDER BY id_tipo_ajuste;
END $$

-- Opens an order (p_num_documento 0: answers its new number) or changes an open one (answers 0).
-- -1 for a movement other than E/S, a reason of another movement, an unknown location or order.
DROP PROCEDURE IF EXISTS ProcesoEntradaSalidaInventarioPV $$
CREATE PROCEDURE ProcesoEntradaSalidaInventarioPV(IN p_id_cliente_ws INT, IN p_num_documento INT, IN p_fecha VARCHAR(40),
    IN p_tipo_movimiento VARCHAR(1), IN p_id_tipo_ajuste INT, IN p_Usuario_acepta VARCHAR(50), IN p_Usuario_origen VARCHAR(50),
    IN p_Usuario_destino VARCHAR(50), IN p_nom_localizacion_origen VARCHAR(100), IN p_nom_localizacion_destino VARCHAR(100),
    IN p_num_documento_relacionado INT, IN p_Observaciones VARCHAR(1000), IN p_Activo VARCHAR(1), IN p_Usuario VARCHAR(50),
    IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_num INT;
    IF IFNULL(p_tipo_movimiento, '') NOT IN ('E', 'S')
       OR NOT EXISTS (SELECT 1 FROM tipos_movimientos_pv WHERE id_tipo_ajuste = p_id_tipo_ajuste AND tipo_movimiento = p_tipo_movimiento)
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion_origen)
       OR NOT EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion_destino) THEN
        SELECT -1 AS num_documento;
    ELSEIF IFNULL(p_num_documento, 0) = 0 THEN
        SELECT IFNULL(MAX(num_documento), 0) + 1 INTO v_num FROM ordenes_es WHERE id_cliente_ws = p_id_cliente_ws FOR UPDATE;
        INSERT INTO ordenes_es (id_cliente_ws, num_documento, fecha, tipo_movimiento, id_tipo_ajuste, usuario_acepta, usuario_origen,
            usuario_destino, nom_localizacion_origen, nom_localizacion_destino, num_documento_relacionado, observaciones, ind_anular,
            usuario, fecha_registro)
        VALUES (p_id_cliente_ws, v_num, IFNULL(a16_fecha(p_fecha), CURDATE()), p_tipo_movimiento, p_id_tipo_ajuste,
            IFNULL(p_Usuario_acepta, ''), IFNULL(p_Usuario_origen, ''), IFNULL(p_Usuario_destino, ''), p_nom_localizacion_origen,
            p_nom_localizacion_destino, IFNULL(p_num_documento_relacionado, 0), IFNULL(p_Observaciones, ''), IFNULL(p_Activo, '0'),
            IFNULL(p_Usuario, ''), NOW());
        IF IFNULL(p_num_documento_relacionado, 0) > 0 THEN
            UPDATE ordenes_es SET num_documento_relacionado = v_num
             WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento_relacionado AND num_documento_relacionado = 0;
        END IF;
        SELECT v_num AS num_documento;
    ELSEIF EXISTS (SELECT 1 FROM ordenes_es WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento
                    AND tipo_movimiento = p_tipo_movimiento) THEN
        UPDATE ordenes_es
           SET fecha = IFNULL(a16_fecha(p_fecha), fecha), id_tipo_ajuste = p_id_tipo_ajuste, observaciones = IFNULL(p_Observaciones, ''),
               usuario_origen = IFNULL(p_Usuario_origen, usuario_origen), usuario_destino = IFNULL(p_Usuario_destino, usuario_destino)
         WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento;
        SELECT 0 AS num_documento;
    ELSE
        SELECT -1 AS num_documento;
    END IF;
END $$

-- Adds cant of a product of a location to an order and moves its stock: EXITO, or why not. An exit
-- cannot take more than the stock. A product not at the location is refused, except in a loading
-- order (reason 8) of the product screen, which records the opening stock of a product it creates.
DROP PROCEDURE IF EXISTS ProcesoEntradaSalidaInventarioProductosPV $$
CREATE PROCEDURE ProcesoEntradaSalidaInventarioProductosPV(IN p_id_cliente_ws INT, IN p_num_documento INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_tipo_movimiento VARCHAR(1), IN p_Usuario_acepta VARCHAR(50),
    IN p_Usuario_origen VARCHAR(50), IN p_Usuario_destino VARCHAR(50), IN p_nom_localizacion_origen VARCHAR(100),
    IN p_nom_localizacion_destino VARCHAR(100), IN p_Activo VARCHAR(1), IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_tipo VARCHAR(1);
    DECLARE v_ajuste INT;
    DECLARE v_existe INT;
    DECLARE v_servicio INT;
    DECLARE v_existencia DECIMAL(18,3);
    DECLARE v_codigo VARCHAR(50) DEFAULT TRIM(IFNULL(p_codigo_producto, ''));

    SELECT tipo_movimiento, id_tipo_ajuste INTO v_tipo, v_ajuste
      FROM ordenes_es WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento;
    SELECT COUNT(*), IFNULL(MAX(a03_tipo_producto(cod_tipo_producto) = 'Servicio'), 0),
           MAX(a03_existencia(id_cliente_ws, codigo_producto, nom_localizacion, compuesto, existencia_actual))
      INTO v_existe, v_servicio, v_existencia
      FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = v_codigo AND nom_localizacion = p_nom_localizacion;

    IF v_tipo IS NULL THEN
        SELECT CONCAT('La orden ', IFNULL(p_num_documento, 0), ' no existe') AS msg;
    ELSEIF v_tipo <> IFNULL(p_tipo_movimiento, '') THEN
        SELECT CONCAT('La orden ', p_num_documento, ' es de ', IF(v_tipo = 'E', 'entrada', 'salida'), ', no de ',
                      IF(p_tipo_movimiento = 'E', 'entrada', 'salida')) AS msg;
    ELSEIF IFNULL(p_cant, 0) <= 0 THEN
        SELECT 'La cantidad debe ser mayor que cero' AS msg;
    ELSEIF v_existe = 0 AND NOT (v_ajuste = 8 AND v_tipo = 'E') THEN
        SELECT CONCAT('El producto ', v_codigo, ' no existe en la localización ', IFNULL(p_nom_localizacion, '')) AS msg;
    ELSEIF v_servicio = 1 THEN
        SELECT CONCAT('El producto ', v_codigo, ' es un servicio y no lleva existencia') AS msg;
    ELSEIF v_tipo = 'S' AND v_existencia < p_cant THEN
        SELECT CONCAT('Existencia insuficiente del producto ', v_codigo, ' en ', p_nom_localizacion, ': hay ',
                      TRIM(TRAILING '.' FROM TRIM(TRAILING '0' FROM CAST(v_existencia AS CHAR)))) AS msg;
    ELSE
        INSERT INTO ordenes_es_detalle (id_cliente_ws, num_documento, codigo_producto, nom_localizacion, tipo_movimiento, cantidad,
            activo, usuario, fecha)
        VALUES (p_id_cliente_ws, p_num_documento, v_codigo, p_nom_localizacion, v_tipo, p_cant, IFNULL(p_Activo, '1'),
            IFNULL(p_Usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE cantidad = cantidad + VALUES(cantidad), usuario = VALUES(usuario), fecha = VALUES(fecha);
        IF v_existe > 0 THEN
            CALL a16_mover_existencia(p_id_cliente_ws, v_codigo, p_nom_localizacion, IF(v_tipo = 'E', p_cant, -p_cant));
        END IF;
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- Takes cant (all of it when 0 or more than there is) of a product off an order and undoes its
-- movement of the stock: EXITO, or why not.
DROP PROCEDURE IF EXISTS EliminarLineaOrdenES $$
CREATE PROCEDURE EliminarLineaOrdenES(IN p_id_cliente_ws INT, IN p_num_documento INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_tipo_movimiento VARCHAR(1), IN p_Usuario VARCHAR(50),
    IN p_ZonaHoraria VARCHAR(100))
BEGIN
    DECLARE v_cantidad DECIMAL(18,3);
    DECLARE v_tipo VARCHAR(1);
    DECLARE v_quitar DECIMAL(18,3);
    DECLARE v_codigo VARCHAR(50) DEFAULT TRIM(IFNULL(p_codigo_producto, ''));
    SELECT cantidad, tipo_movimiento INTO v_cantidad, v_tipo FROM ordenes_es_detalle
     WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento AND codigo_producto = v_codigo
       AND nom_localizacion = p_nom_localizacion;
    IF v_cantidad IS NULL THEN
        SELECT CONCAT('El producto ', v_codigo, ' no está en la orden ', IFNULL(p_num_documento, 0), ' en la localización ',
                      IFNULL(p_nom_localizacion, '')) AS msg;
    ELSE
        SET v_quitar = IF(IFNULL(p_cant, 0) <= 0 OR p_cant > v_cantidad, v_cantidad, p_cant);
        IF v_quitar = v_cantidad THEN
            DELETE FROM ordenes_es_detalle WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento
               AND codigo_producto = v_codigo AND nom_localizacion = p_nom_localizacion;
        ELSE
            UPDATE ordenes_es_detalle SET cantidad = cantidad - v_quitar, usuario = IFNULL(p_Usuario, ''), fecha = NOW()
             WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento AND codigo_producto = v_codigo
               AND nom_localizacion = p_nom_localizacion;
        END IF;
        CALL a16_mover_existencia(p_id_cliente_ws, v_codigo, p_nom_localizacion, IF(v_tipo = 'E', -v_quitar, v_quitar));
        SELECT 'EXITO' AS msg;
    END IF;
END $$

-- The products of an order: 1 code and 6 quantity by position.
DROP PROCEDURE IF EXISTS SelectProductosOrdenesGrid $$
CREATE PROCEDURE SelectProductosOrdenesGrid(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT d.num_documento AS `Orden`, d.codigo_producto AS `Código`, IFNULL(p.nom_producto, '') AS `Producto`,
           d.nom_localizacion AS `Localización`, IF(d.tipo_movimiento = 'E', 'Entrada', 'Salida') AS `Movimiento`,
           IFNULL(p.id_unidadmedidapv, '') AS `Unidad`, d.cantidad AS `Cantidad`,
           IFNULL(a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual), 0) AS `Existencia Actual`,
           d.usuario AS `Usuario`, DATE_FORMAT(d.fecha, '%d/%m/%Y %H:%i') AS `Fecha`
      FROM ordenes_es_detalle d
      LEFT JOIN productos_pv p ON p.id_cliente_ws = d.id_cliente_ws AND p.codigo_producto = d.codigo_producto
                              AND p.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.num_documento = p_num_documento
       AND (IFNULL(p_busqueda, '') NOT IN ('E', 'S') OR d.tipo_movimiento = p_busqueda)
     ORDER BY p.nom_producto;
END $$

-- The orders (0 number, 1 date dd/MM/yyyy, 2 E/S, 3 reason, 4 notes by position), the latest first,
-- between two dates (dd/MM/yyyy, both included) and of one movement ('' both).
DROP PROCEDURE IF EXISTS SelectOrdenesESFiltro $$
CREATE PROCEDURE SelectOrdenesESFiltro(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_TipoMovimiento VARCHAR(1))
BEGIN
    SELECT o.num_documento AS `Orden`, DATE_FORMAT(o.fecha, '%d/%m/%Y') AS `Fecha`, o.tipo_movimiento AS `Tipo`,
           IFNULL(t.nombre_ajuste, '') AS `Motivo`, o.observaciones AS `Observaciones`,
           IF(o.tipo_movimiento = 'E', 'Entrada', 'Salida') AS `Movimiento`, o.nom_localizacion_origen AS `Origen`,
           o.nom_localizacion_destino AS `Destino`, o.usuario_origen AS `Encargado Origen`, o.usuario_destino AS `Encargado Destino`,
           o.num_documento_relacionado AS `Orden Relacionada`,
           (SELECT COUNT(*) FROM ordenes_es_detalle d WHERE d.id_cliente_ws = o.id_cliente_ws AND d.num_documento = o.num_documento) AS `Productos`,
           (SELECT IFNULL(SUM(d.cantidad), 0) FROM ordenes_es_detalle d WHERE d.id_cliente_ws = o.id_cliente_ws AND d.num_documento = o.num_documento) AS `Cantidad`,
           o.impresiones AS `Impresiones`, o.usuario AS `Registrada por`
      FROM ordenes_es o
      LEFT JOIN tipos_movimientos_pv t ON t.id_tipo_ajuste = o.id_tipo_ajuste
     WHERE o.id_cliente_ws = p_id_cliente_ws
       AND (a16_fecha(p_Fecha_ini) IS NULL OR o.fecha >= a16_fecha(p_Fecha_ini))
       AND (a16_fecha(p_Fecha_fin) IS NULL OR o.fecha <= a16_fecha(p_Fecha_fin))
       AND (IFNULL(p_TipoMovimiento, '') = '' OR o.tipo_movimiento = p_TipoMovimiento)
     ORDER BY o.num_documento DESC;
END $$

DROP PROCEDURE IF EXISTS SelectEntradaSalidaInventarioPV $$
CREATE PROCEDURE SelectEntradaSalidaInventarioPV(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectOrdenesESFiltro(p_id_cliente_ws, '', '', '');
END $$

-- The order's ticket: 0 the company, 1 the branch of the origin location, 2 the order, 3 its
-- products. Every print is counted on the order.
DROP PROCEDURE IF EXISTS ProcesoImprimirOrdenesES $$
CREATE PROCEDURE ProcesoImprimirOrdenesES(IN p_id_cliente_ws INT, IN p_num_documento INT, IN p_TipoMovimiento VARCHAR(1),
    IN p_Usuario VARCHAR(50), IN p_ZonaHoraria VARCHAR(100))
BEGIN
    UPDATE ordenes_es SET impresiones = impresiones + 1, fecha_impresion = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento;
    CALL a07_cargar_emisor(p_id_cliente_ws);
    SELECT nombre_comercial_cliente, nombre_cliente, identificacion_cliente, telefono, correo, nombre_canton, nombre_distrito, sennas
      FROM a07_emisor;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
    SELECT l.sucursal, l.nro_terminal, '' AS DireccionSucursal, l.nom_localizacion
      FROM ordenes_es o JOIN localizaciones l ON l.id_cliente_ws = o.id_cliente_ws AND l.nom_localizacion = o.nom_localizacion_origen
     WHERE o.id_cliente_ws = p_id_cliente_ws AND o.num_documento = p_num_documento;
    SELECT o.num_documento, IF(o.tipo_movimiento = 'E', 'Entrada', 'Salida') AS tipo_movimientoNOM, IFNULL(t.nombre_ajuste, '') AS nombre_ajuste,
           o.observaciones AS Observaciones, o.nom_localizacion_origen, o.nom_localizacion_destino,
           CONCAT(o.usuario_origen, IFNULL(CONCAT(' - ', uo.nombre), '')) AS Usuario_origen,
           CONCAT(o.usuario_destino, IFNULL(CONCAT(' - ', ud.nombre), '')) AS Usuario_destino, DATE_FORMAT(o.fecha, '%d/%m/%Y') AS fecha
      FROM ordenes_es o
      LEFT JOIN tipos_movimientos_pv t ON t.id_tipo_ajuste = o.id_tipo_ajuste
      LEFT JOIN usuarios uo ON uo.id_cliente_ws = o.id_cliente_ws AND uo.usuario = o.usuario_origen
      LEFT JOIN usuarios ud ON ud.id_cliente_ws = o.id_cliente_ws AND ud.usuario = o.usuario_destino
     WHERE o.id_cliente_ws = p_id_cliente_ws AND o.num_documento = p_num_documento
       AND (IFNULL(p_TipoMovimiento, '') = '' OR o.tipo_movimiento = p_TipoMovimiento);
    SELECT d.codigo_producto, d.cantidad, IFNULL(p.nom_producto, '') AS nom_producto
      FROM ordenes_es_detalle d
      LEFT JOIN productos_pv p ON p.id_cliente_ws = d.id_cliente_ws AND p.codigo_producto = d.codigo_producto
                              AND p.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.num_documento = p_num_documento
     ORDER BY p.nom_producto;
END $$

-- The order as plain text (header and one line per product), counted as a print; empty when the
-- order does not exist.
DROP PROCEDURE IF EXISTS PrintOrdenesES $$
CREATE PROCEDURE PrintOrdenesES(IN p_id_cliente_ws INT, IN p_num_documento INT, IN p_TipoMovimiento VARCHAR(1), IN p_Usuario VARCHAR(50),
    IN p_ZonaHoraria VARCHAR(100), IN p_pReimpresion TINYINT)
BEGIN
    UPDATE ordenes_es SET impresiones = impresiones + 1, fecha_impresion = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND num_documento = p_num_documento
       AND (IFNULL(p_TipoMovimiento, '') = '' OR tipo_movimiento = p_TipoMovimiento);
    SELECT IFNULL(CONCAT('ORDEN ', o.num_documento, ' ', IF(o.tipo_movimiento = 'E', 'Entrada', 'Salida'), ' ', DATE_FORMAT(o.fecha, '%d/%m/%Y'), '\n',
                  'Motivo: ', IFNULL(t.nombre_ajuste, ''), '\n', 'Origen: ', o.nom_localizacion_origen, ' Destino: ', o.nom_localizacion_destino, '\n',
                  IFNULL((SELECT GROUP_CONCAT(CONCAT(d.codigo_producto, ' ', TRIM(TRAILING '.' FROM TRIM(TRAILING '0' FROM CAST(d.cantidad AS CHAR))),
                                                     ' ', IFNULL(p.nom_producto, '')) ORDER BY d.codigo_producto SEPARATOR '\n')
                            FROM ordenes_es_detalle d
                            LEFT JOIN productos_pv p ON p.id_cliente_ws = d.id_cliente_ws AND p.codigo_producto = d.codigo_producto
                                                    AND p.nom_localizacion = d.nom_localizacion
                           WHERE d.id_cliente_ws = o.id_cliente_ws AND d.num_documento = o.num_documento), ''), '\n',
                  'Observaciones: ', o.observaciones, IF(p_pReimpresion, '\n*** Reimpresión de Orden ***', '')), '') AS texto
      FROM (SELECT 1) uno
      LEFT JOIN ordenes_es o ON o.id_cliente_ws = p_id_cliente_ws AND o.num_documento = p_num_documento
                            AND (IFNULL(p_TipoMovimiento, '') = '' OR o.tipo_movimiento = p_TipoMovimiento)
      LEFT JOIN tipos_movimientos_pv t ON t.id_tipo_ajuste = o.id_tipo_ajuste;
END $$

-- ---------------------------------------------------------------------------------------------
-- Movements report: the products of the orders.
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectOrdenesESFiltroProducto $$
CREATE PROCEDURE SelectOrdenesESFiltroProducto(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_TipoMovimiento VARCHAR(1), IN p_FiltroCodiPro VARCHAR(50))
BEGIN
    SELECT o.num_documento AS `Orden`, DATE_FORMAT(o.fecha, '%d/%m/%Y') AS `Fecha`,
           IF(d.tipo_movimiento = 'E', 'Entrada', 'Salida') AS `Movimiento`, IFNULL(t.nombre_ajuste, '') AS `Motivo`,
           d.codigo_producto AS `Código`, IFNULL(p.nom_producto, '') AS `Producto`, d.nom_localizacion AS `Localización`,
           d.cantidad AS `Cantidad`,
           IFNULL(a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual), 0) AS `Existencia Actual`,
           d.usuario AS `Usuario`, o.observaciones AS `Observaciones`
      FROM ordenes_es_detalle d
      JOIN ordenes_es o ON o.id_cliente_ws = d.id_cliente_ws AND o.num_documento = d.num_documento
      LEFT JOIN tipos_movimientos_pv t ON t.id_tipo_ajuste = o.id_tipo_ajuste
      LEFT JOIN productos_pv p ON p.id_cliente_ws = d.id_cliente_ws AND p.codigo_producto = d.codigo_producto
                              AND p.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws
       AND (a16_fecha(p_Fecha_ini) IS NULL OR o.fecha >= a16_fecha(p_Fecha_ini))
       AND (a16_fecha(p_Fecha_fin) IS NULL OR o.fecha <= a16_fecha(p_Fecha_fin))
       AND (IFNULL(p_TipoMovimiento, '') = '' OR d.tipo_movimiento = p_TipoMovimiento)
       AND (TRIM(IFNULL(p_FiltroCodiPro, '')) = '' OR d.codigo_producto LIKE CONCAT(TRIM(p_FiltroCodiPro), '%'))
     ORDER BY o.num_documento DESC, p.nom_producto;
END $$

-- The same for the last 30 days.
DROP PROCEDURE IF EXISTS SelectOrdenesESIniProducto $$
CREATE PROCEDURE SelectOrdenesESIniProducto(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectOrdenesESFiltroProducto(p_id_cliente_ws, DATE_FORMAT(CURDATE() - INTERVAL 30 DAY, '%d/%m/%Y'), DATE_FORMAT(CURDATE(), '%d/%m/%Y'), '', '');
END $$

-- ---------------------------------------------------------------------------------------------
-- Stock reports (goods only: a service has no stock). p_modo: 'A' all, 'P' about to run out (some
-- stock left, at or under the minimum), 'S' none left.
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS a16_existencias $$
CREATE PROCEDURE a16_existencias(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_modo VARCHAR(1))
BEGIN
    DECLARE v_busqueda VARCHAR(300) DEFAULT TRIM(IFNULL(p_busqueda, ''));
    SELECT `Código`, `Producto`, `Localización`, `Categoría`, `Unidad`, `Existencia`, `Existencia Mínima`, `Unidades a Reponer`,
           `Precio Compra`, `Precio Venta`, ROUND(`Existencia` * `Precio Compra`, 2) AS `Valor Compra`
      FROM (SELECT p.codigo_producto AS `Código`, p.nom_producto AS `Producto`, p.nom_localizacion AS `Localización`,
                   IFNULL(c.categoria, p.codigo_categoria) AS `Categoría`, p.id_unidadmedidapv AS `Unidad`,
                   a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual) AS `Existencia`,
                   p.existencia_min AS `Existencia Mínima`, p.unidades_reponer AS `Unidades a Reponer`,
                   p.precio_compra AS `Precio Compra`, p.precio_venta AS `Precio Venta`
              FROM productos_pv p
              LEFT JOIN categorias c ON c.id_cliente_ws = p.id_cliente_ws AND c.codigo = p.codigo_categoria
             WHERE p.id_cliente_ws = p_id_cliente_ws AND p.activo IN ('1', 'S') AND a03_tipo_producto(p.cod_tipo_producto) <> 'Servicio'
               AND (v_busqueda = '' OR p.codigo_producto LIKE CONCAT('%', v_busqueda, '%') OR p.nom_producto LIKE CONCAT('%', v_busqueda, '%')
                    OR p.nom_localizacion LIKE CONCAT('%', v_busqueda, '%') OR c.categoria LIKE CONCAT('%', v_busqueda, '%'))) x
     WHERE p_modo = 'A'
        OR (p_modo = 'P' AND `Existencia` > 0 AND `Existencia` <= `Existencia Mínima`)
        OR (p_modo = 'S' AND `Existencia` <= 0)
     ORDER BY `Producto`, `Localización`;
END $$

DROP PROCEDURE IF EXISTS SelectProductosExistenciaActualFiltro $$
CREATE PROCEDURE SelectProductosExistenciaActualFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a16_existencias(p_id_cliente_ws, p_busqueda, 'A');
END $$

DROP PROCEDURE IF EXISTS SelectProductoPorAcabarFiltro $$
CREATE PROCEDURE SelectProductoPorAcabarFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a16_existencias(p_id_cliente_ws, p_busqueda, 'P');
END $$

DROP PROCEDURE IF EXISTS SelectProductossinExistenciaFiltro $$
CREATE PROCEDURE SelectProductossinExistenciaFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    CALL a16_existencias(p_id_cliente_ws, p_busqueda, 'S');
END $$

-- ---------------------------------------------------------------------------------------------
-- Movements of a product: its sales (saved invoices, a07), its purchases (saved purchases, a11)
-- and its entry/exit orders, between two dates. Table 0 the movements; table 1 the product's name
-- and stock (no row when no product is given or it is not found); tables 2 and 3 the quantities
-- out (CantSaliente) and in (CantEntrante). The sale condition and currency filter the invoices
-- (orders have neither); location, supplier (cedula) and category filter only when they name one
-- of the company's; p_compuestos keeps composite products only and lists their parts.
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS a16_movimientos $$
CREATE PROCEDURE a16_movimientos(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40), IN p_CondicionVenta VARCHAR(5),
    IN p_Moneda VARCHAR(5), IN p_FiltroCodiPro VARCHAR(50), IN p_nom_localizacion VARCHAR(100), IN p_Proveedor VARCHAR(50),
    IN p_Categoria VARCHAR(50), IN p_compuestos TINYINT)
BEGIN
    DECLARE v_ini DATE DEFAULT IFNULL(a16_fecha(p_Fecha_ini), '1900-01-01');
    DECLARE v_fin DATE DEFAULT IFNULL(a16_fecha(p_Fecha_fin), '2999-12-31');
    DECLARE v_codigo VARCHAR(50) DEFAULT TRIM(IFNULL(p_FiltroCodiPro, ''));
    DECLARE v_localizacion VARCHAR(100) DEFAULT '';
    DECLARE v_proveedores INT DEFAULT 0;
    DECLARE v_categoria VARCHAR(50) DEFAULT '';
    DECLARE v_condicion VARCHAR(5) DEFAULT TRIM(IFNULL(p_CondicionVenta, ''));
    DECLARE v_moneda VARCHAR(5) DEFAULT TRIM(IFNULL(p_Moneda, ''));

    IF EXISTS (SELECT 1 FROM localizaciones WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion) THEN
        SET v_localizacion = p_nom_localizacion;
    END IF;
    IF TRIM(IFNULL(p_Proveedor, '')) <> '' THEN
        SELECT COUNT(*) INTO v_proveedores FROM proveedores WHERE id_cliente_ws = p_id_cliente_ws AND cedula = TRIM(p_Proveedor);
    END IF;
    IF EXISTS (SELECT 1 FROM categorias WHERE id_cliente_ws = p_id_cliente_ws AND codigo = p_Categoria) THEN
        SET v_categoria = p_Categoria;
    END IF;

    -- The products the filters leave.
    DROP TEMPORARY TABLE IF EXISTS a16_productos;
    CREATE TEMPORARY TABLE a16_productos AS
    SELECT p.codigo_producto, p.nom_localizacion, p.nom_producto
      FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws
       AND (v_codigo = '' OR p.codigo_producto = v_codigo)
       AND (v_localizacion = '' OR p.nom_localizacion = v_localizacion)
       AND (v_categoria = '' OR p.codigo_categoria = v_categoria)
       AND (v_proveedores = 0 OR p.cod_proveedor IN (SELECT cod_proveedor FROM proveedores WHERE id_cliente_ws = p_id_cliente_ws
                                                     AND cedula = TRIM(p_Proveedor)))
       AND (p_compuestos = 0 OR p.compuesto IN ('1', 'S'));

    -- documento: 'Orden de entrada: ' (18) and a nombre_ajuste of tipos_movimientos_pv (150);
    -- tercero: an invoice's cliente (300) or an order's observaciones (1000).
    DROP TEMPORARY TABLE IF EXISTS a16_mov;
    CREATE TEMPORARY TABLE a16_mov (
        fecha DATETIME, documento VARCHAR(168), numero VARCHAR(60), movimiento VARCHAR(10), codigo_producto VARCHAR(50),
        nom_producto VARCHAR(300), nom_localizacion VARCHAR(100), cantidad DECIMAL(18,3), precio DECIMAL(18,5), moneda VARCHAR(5),
        condicion VARCHAR(5), tercero VARCHAR(1000), usuario VARCHAR(50));

    INSERT INTO a16_mov
    SELECT f.fecha_emision, 'Factura de venta', CAST(f.id_facturaPV AS CHAR), 'Salida', d.codigo_producto, x.nom_producto, d.nom_localizacion,
           d.cantidad, d.precio_unitario, f.id_moneda, f.id_condicion_venta, f.cliente, f.usuario
      FROM detalle_facturas_pv d
      JOIN facturas_pv f ON f.id_cliente_ws = d.id_cliente_ws AND f.id_facturaPV = d.id_facturaPV
      JOIN a16_productos x ON x.codigo_producto = d.codigo_producto AND x.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND DATE(f.fecha_emision) BETWEEN v_ini AND v_fin
       AND (v_condicion = '' OR f.id_condicion_venta = v_condicion) AND (v_moneda = '' OR f.id_moneda = v_moneda);

    INSERT INTO a16_mov
    SELECT f.fecha_emision, 'Factura de compra', CAST(f.id_facturaPV AS CHAR), 'Entrada', d.codigo_producto, x.nom_producto, d.nom_localizacion,
           d.cantidad, d.precio_compra, f.id_moneda, f.id_condicion_venta, f.cliente, f.usuario
      FROM detalle_facturas_compra d
      JOIN facturas_compra f ON f.id_cliente_ws = d.id_cliente_ws AND f.id_facturaPV = d.id_facturaPV
      JOIN a16_productos x ON x.codigo_producto = d.codigo_producto AND x.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND DATE(f.fecha_emision) BETWEEN v_ini AND v_fin
       AND (v_condicion = '' OR f.id_condicion_venta = v_condicion) AND (v_moneda = '' OR f.id_moneda = v_moneda);

    INSERT INTO a16_mov
    SELECT d.fecha, CONCAT('Orden de ', IF(d.tipo_movimiento = 'E', 'entrada', 'salida'), ': ', IFNULL(t.nombre_ajuste, '')),
           CAST(o.num_documento AS CHAR), IF(d.tipo_movimiento = 'E', 'Entrada', 'Salida'), d.codigo_producto, x.nom_producto,
           d.nom_localizacion, d.cantidad, 0, '', '', o.observaciones, d.usuario
      FROM ordenes_es_detalle d
      JOIN ordenes_es o ON o.id_cliente_ws = d.id_cliente_ws AND o.num_documento = d.num_documento
      LEFT JOIN tipos_movimientos_pv t ON t.id_tipo_ajuste = o.id_tipo_ajuste
      JOIN a16_productos x ON x.codigo_producto = d.codigo_producto AND x.nom_localizacion = d.nom_localizacion
     WHERE d.id_cliente_ws = p_id_cliente_ws AND o.fecha BETWEEN v_ini AND v_fin;

    SELECT DATE_FORMAT(m.fecha, '%d/%m/%Y %H:%i') AS `Fecha`, m.documento AS `Documento`, m.numero AS `Número`, m.movimiento AS `Movimiento`,
           m.codigo_producto AS `Código`, m.nom_producto AS `Producto`, m.nom_localizacion AS `Localización`, m.cantidad AS `Cantidad`,
           m.precio AS `Precio`, m.moneda AS `Moneda`, IFNULL(cv.condicion_venta, m.condicion) AS `Condición Venta`,
           m.tercero AS `Cliente / Proveedor / Detalle`, m.usuario AS `Usuario`,
           IF(p_compuestos = 1,
              IFNULL((SELECT GROUP_CONCAT(CONCAT(k.codigo_producto, ' x ', TRIM(TRAILING '.' FROM TRIM(TRAILING '0' FROM CAST(k.cantidad * m.cantidad AS CHAR))))
                                          ORDER BY k.codigo_producto SEPARATOR ', ')
                        FROM productos_compuestos_detalle k
                       WHERE k.id_cliente_ws = p_id_cliente_ws AND k.codigo_producto_padre = m.codigo_producto
                         AND k.nom_localizacion_padre = m.nom_localizacion), ''), NULL) AS `Componentes`
      FROM a16_mov m
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = m.condicion
     ORDER BY m.fecha DESC;

    IF v_codigo = '' THEN
        SELECT '' AS nombre, 0 AS existencia_actual FROM DUAL WHERE FALSE;
    ELSE
        SELECT MAX(p.nom_producto) AS nombre,
               SUM(a03_existencia(p.id_cliente_ws, p.codigo_producto, p.nom_localizacion, p.compuesto, p.existencia_actual)) AS existencia_actual
          FROM productos_pv p
         WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = v_codigo
           AND (v_localizacion = '' OR p.nom_localizacion = v_localizacion) AND (p_compuestos = 0 OR p.compuesto IN ('1', 'S'))
        HAVING COUNT(*) > 0;
    END IF;
    SELECT IFNULL(SUM(cantidad), 0) AS CantSaliente FROM a16_mov WHERE movimiento = 'Salida';
    SELECT IFNULL(SUM(cantidad), 0) AS CantEntrante FROM a16_mov WHERE movimiento = 'Entrada';
    DROP TEMPORARY TABLE IF EXISTS a16_mov;
    DROP TEMPORARY TABLE IF EXISTS a16_productos;
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoMoviProductos $$
CREATE PROCEDURE SelecthistoricoMoviProductos(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_CondicionVenta VARCHAR(5), IN p_Moneda VARCHAR(5), IN p_FiltroCodiPro VARCHAR(50), IN p_nom_localizacion VARCHAR(100),
    IN p_Proveedor VARCHAR(50), IN p_Categoria VARCHAR(50))
BEGIN
    CALL a16_movimientos(p_id_cliente_ws, p_Fecha_ini, p_Fecha_fin, p_CondicionVenta, p_Moneda, p_FiltroCodiPro, p_nom_localizacion,
                         p_Proveedor, p_Categoria, 0);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoMoviProductosCompuestos $$
CREATE PROCEDURE SelecthistoricoMoviProductosCompuestos(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_CondicionVenta VARCHAR(5), IN p_Moneda VARCHAR(5), IN p_FiltroCodiPro VARCHAR(50), IN p_nom_localizacion VARCHAR(100),
    IN p_Proveedor VARCHAR(50), IN p_Categoria VARCHAR(50))
BEGIN
    CALL a16_movimientos(p_id_cliente_ws, p_Fecha_ini, p_Fecha_fin, p_CondicionVenta, p_Moneda, p_FiltroCodiPro, p_nom_localizacion,
                         p_Proveedor, p_Categoria, 1);
END $$

-- ---------------------------------------------------------------------------------------------
-- Price history: every price change between two dates (code prefix filter), and the ones that
-- raised (p_sentido 1) or lowered (-1) the sale price (or, with the same sale price, the purchase
-- price).
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS a16_cambios_precio $$
CREATE PROCEDURE a16_cambios_precio(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_FiltroCodiPro VARCHAR(50), IN p_sentido INT)
BEGIN
    SELECT DATE_FORMAT(h.fecha, '%d/%m/%Y %H:%i') AS `Fecha`, h.codigo_producto AS `Código`, IFNULL(p.nom_producto, '') AS `Producto`,
           h.nom_localizacion AS `Localización`, h.precio_compra_anterior AS `Precio Compra Anterior`, h.precio_compra AS `Precio Compra`,
           h.precio_venta_anterior AS `Precio Venta Anterior`, h.precio_venta AS `Precio Venta`,
           IF(h.precio_venta_anterior = 0, NULL, ROUND((h.precio_venta - h.precio_venta_anterior) * 100 / h.precio_venta_anterior, 2)) AS `Variación %`,
           h.precio_venta2 AS `Precio Venta 2`, h.precio_venta3 AS `Precio Venta 3`, h.usuario AS `Usuario`, h.origen AS `Origen`
      FROM hist_cambios_precio h
      LEFT JOIN productos_pv p ON p.id_cliente_ws = h.id_cliente_ws AND p.codigo_producto = h.codigo_producto
                              AND p.nom_localizacion = h.nom_localizacion
     WHERE h.id_cliente_ws = p_id_cliente_ws
       AND (a16_fecha(p_Fecha_ini) IS NULL OR DATE(h.fecha) >= a16_fecha(p_Fecha_ini))
       AND (a16_fecha(p_Fecha_fin) IS NULL OR DATE(h.fecha) <= a16_fecha(p_Fecha_fin))
       AND (TRIM(IFNULL(p_FiltroCodiPro, '')) = '' OR h.codigo_producto LIKE CONCAT(TRIM(p_FiltroCodiPro), '%'))
       AND (p_sentido = 0
            OR SIGN(IF(h.precio_venta <> h.precio_venta_anterior, h.precio_venta - h.precio_venta_anterior,
                       h.precio_compra - h.precio_compra_anterior)) = p_sentido)
     ORDER BY h.fecha DESC, h.id DESC;
END $$

DROP PROCEDURE IF EXISTS SelectHistoricoPreciosProducto $$
CREATE PROCEDURE SelectHistoricoPreciosProducto(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_FiltroCodiPro VARCHAR(50))
BEGIN
    CALL a16_cambios_precio(p_id_cliente_ws, p_Fecha_ini, p_Fecha_fin, p_FiltroCodiPro, 0);
END $$

DROP PROCEDURE IF EXISTS SelectCambioPreciosUp $$
CREATE PROCEDURE SelectCambioPreciosUp(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_FiltroCodiPro VARCHAR(50))
BEGIN
    CALL a16_cambios_precio(p_id_cliente_ws, p_Fecha_ini, p_Fecha_fin, p_FiltroCodiPro, 1);
END $$

DROP PROCEDURE IF EXISTS SelectCambioPreciosDown $$
CREATE PROCEDURE SelectCambioPreciosDown(IN p_id_cliente_ws INT, IN p_Fecha_ini VARCHAR(40), IN p_Fecha_fin VARCHAR(40),
    IN p_FiltroCodiPro VARCHAR(50))
BEGIN
    CALL a16_cambios_precio(p_id_cliente_ws, p_Fecha_ini, p_Fecha_fin, p_FiltroCodiPro, -1);
END $$

DELIMITER ;
