-- Stand-in for the remote service FentabexToolsService, area A09 (restaurant): tables of the
-- restaurant (tables, the table an open invoice sits at, the kitchen orders of each invoice line,
-- the waiter of each sale, the touch-screen buttons and the kitchen printers) and the operations
-- the restaurant screens call. Invoices themselves are A07's tables (facturas_pv,
-- detalle_facturas_pv); products are A03's (productos_pv). Idempotent.
USE fentabexws;

-- Tables of a location (A05 ProcesoMesaPV writes them: id, name, notes, active).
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

-- Touch-screen buttons of a location (A05 ProcesoProductosConfiPantaTactil writes them): the
-- product or category code, the button text and colour, valor '1' product / '0' category, and the
-- kitchen printer (nombre_tipo: DOBLE-FUNCION, IMPRESORA1, IMPRESORA2) its orders go to.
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

-- Kitchen printers of a location (A05 ProcesoImpresoraCliente writes them), one per tipo.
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

-- An invoice left open at a table (ProcesaMesasFacturasPV); removed once it is paid in full
-- (EliminarMesasFacturasPV), which frees the table.
CREATE TABLE IF NOT EXISTS mesas_facturas (
    id_cliente_ws INT NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    id_mesa INT NOT NULL,
    id_facturaPV INT NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV)
);

-- The waiter (UsuarioVenta) of a sale (ProcesoRelacionVentaVendedor).
CREATE TABLE IF NOT EXISTS ventas_vendedor (
    id_cliente_ws INT NOT NULL,
    id_facturaPV INT NOT NULL,
    usuario_venta VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV)
);

-- Kitchen orders: one row per product of an invoice. cantidad is what was already printed in the
-- kitchen, cantidad_no_impresa what is still to print; estadoPedido: T stays at the till (not
-- shown to the kitchen), NP pending, E waiting, P being prepared, A served.
CREATE TABLE IF NOT EXISTS pedidos_factura (
    id_cliente_ws INT NOT NULL,
    id_facturaPV INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    descripcion_producto VARCHAR(300) NOT NULL DEFAULT '',
    id_mesa INT NOT NULL DEFAULT 0,
    cantidad DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_no_impresa DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_preparada DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_no_preparada DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_para_llevar DECIMAL(18,3) NOT NULL DEFAULT 0,
    cantidad_para_no_llevar DECIMAL(18,3) NOT NULL DEFAULT 0,
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    estadoPedido VARCHAR(5) NOT NULL DEFAULT 'NP',
    impreso CHAR(1) NOT NULL DEFAULT '0',
    para_llevar CHAR(1) NOT NULL DEFAULT '0',
    monto_total_linea DECIMAL(18,5) NOT NULL DEFAULT 0,
    monto_total_linea_no_impreso DECIMAL(18,5) NOT NULL DEFAULT 0,
    nombre_cliente VARCHAR(200) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_modificacion DATETIME NOT NULL,
    fecha_atendido DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, id_facturaPV, codigo_producto)
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Tables panel
-- ---------------------------------------------------------------------------------------------

-- Tables of the location whose id or name holds the search text, each with the number of open
-- invoices (not saved yet, or with something to pay) seated at it inside the window (dd/MM/yyyy).
-- An empty location lists every location.
DROP PROCEDURE IF EXISTS SelectMesaPVFiltro $$
CREATE PROCEDURE SelectMesaPVFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(100), IN p_nom_localizacion VARCHAR(100),
    IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20))
BEGIN
    DECLARE v_ini DATE DEFAULT STR_TO_DATE(p_fecha_ini, '%d/%m/%Y');
    DECLARE v_fin DATE DEFAULT STR_TO_DATE(p_fecha_fin, '%d/%m/%Y');
    SELECT m.id_mesa AS `N° Mesa`, m.nom_mesa AS `Nombre`, m.observaciones AS `Observaciones`,
           m.nom_localizacion AS `Localización`, m.activo AS `Activo`,
           (SELECT COUNT(*) FROM mesas_facturas mf
             WHERE mf.id_cliente_ws = m.id_cliente_ws AND mf.nom_localizacion = m.nom_localizacion
               AND mf.id_mesa = m.id_mesa
               AND DATE(mf.fecha) BETWEEN IFNULL(v_ini, '1900-01-01') AND IFNULL(v_fin, '9999-12-31')
               AND EXISTS (SELECT 1 FROM facturas_pv f WHERE f.id_cliente_ws = mf.id_cliente_ws AND f.id_facturaPV = mf.id_facturaPV
                             AND (f.estado = 'TEMPORAL' OR a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0))) AS `Facturas`
      FROM mesas_pv m
     WHERE m.id_cliente_ws = p_id_cliente_ws
       AND (IFNULL(p_nom_localizacion, '') = '' OR m.nom_localizacion = p_nom_localizacion)
       AND (IFNULL(p_busqueda, '') = '' OR CAST(m.id_mesa AS CHAR) LIKE CONCAT('%', p_busqueda, '%')
            OR m.nom_mesa LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY m.nom_localizacion, m.id_mesa;
END $$

-- One table by its id: its name (the order ticket prints it).
DROP PROCEDURE IF EXISTS SelectMesaPVId $$
CREATE PROCEDURE SelectMesaPVId(IN p_id_cliente_ws INT, IN p_id_mesa VARCHAR(20), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT m.id_mesa AS `Id`, m.nom_mesa AS `Nombre`, m.observaciones AS `Observaciones`, m.activo AS `Activo`
      FROM mesas_pv m
     WHERE m.id_cliente_ws = p_id_cliente_ws AND CAST(m.id_mesa AS CHAR) = p_id_mesa
       AND m.nom_localizacion = p_nom_localizacion;
END $$

-- Seats an invoice at a table. The table must exist and be active at the location and the invoice
-- must exist; an invoice sits at one table only, so seating it again moves it. True or False.
DROP PROCEDURE IF EXISTS ProcesaMesasFacturasPV $$
CREATE PROCEDURE ProcesaMesasFacturasPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_mesa INT,
    IN p_id_facturaPV INT, IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM mesas_pv WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion
                      AND id_mesa = p_id_mesa AND activo = 1)
       OR NOT EXISTS (SELECT 1 FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV) THEN
        SELECT 0 AS resultado;
    ELSE
        INSERT INTO mesas_facturas (id_cliente_ws, nom_localizacion, id_mesa, id_facturaPV, usuario, fecha)
        VALUES (p_id_cliente_ws, p_nom_localizacion, p_id_mesa, p_id_facturaPV, IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE nom_localizacion = VALUES(nom_localizacion), id_mesa = VALUES(id_mesa),
                                usuario = VALUES(usuario);
        UPDATE pedidos_factura SET id_mesa = p_id_mesa
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SELECT 1 AS resultado;
    END IF;
END $$

-- Takes a paid invoice off its table. True when it was seated there.
DROP PROCEDURE IF EXISTS EliminarMesasFacturasPV $$
CREATE PROCEDURE EliminarMesasFacturasPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_mesa INT,
    IN p_id_facturaPV INT, IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DELETE FROM mesas_facturas
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion
       AND id_mesa = p_id_mesa AND id_facturaPV = p_id_facturaPV;
    SELECT IF(ROW_COUNT() > 0, 1, 0) AS resultado;
END $$

-- ---------------------------------------------------------------------------------------------
-- Waiter of a sale
-- ---------------------------------------------------------------------------------------------

-- Records (or changes) the waiter of an invoice. The waiter must be an active user of the company.
DROP PROCEDURE IF EXISTS ProcesoRelacionVentaVendedor $$
CREATE PROCEDURE ProcesoRelacionVentaVendedor(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_usuario_venta VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario_venta AND activo = 1) THEN
        SELECT 0 AS resultado;
    ELSE
        INSERT INTO ventas_vendedor (id_cliente_ws, id_facturaPV, usuario_venta, nom_localizacion, usuario, fecha)
        VALUES (p_id_cliente_ws, p_id_facturaPV, p_usuario_venta, p_nom_localizacion, IFNULL(p_usuario, ''), NOW())
        ON DUPLICATE KEY UPDATE usuario_venta = VALUES(usuario_venta), nom_localizacion = VALUES(nom_localizacion),
                                usuario = VALUES(usuario), fecha = VALUES(fecha);
        SELECT 1 AS resultado;
    END IF;
END $$

-- Drops the waiter link of an invoice that was abandoned; answers what was removed.
DROP PROCEDURE IF EXISTS EliminarRelacionVentaVendedor $$
CREATE PROCEDURE EliminarRelacionVentaVendedor(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_usuario_venta VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DELETE FROM ventas_vendedor
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND usuario_venta = p_usuario_venta;
    SELECT IF(ROW_COUNT() > 0, 'EXITO', 'La factura no tenía ese vendedor.') AS msg, ROW_COUNT() AS eliminados;
END $$

-- ---------------------------------------------------------------------------------------------
-- Kitchen orders
-- ---------------------------------------------------------------------------------------------

-- Saves the order of one product of an invoice as the screen worked it out (insert or replace).
-- An empty table id means none (0). The screens send every order again each time the invoice is
-- saved, with the state they work out (NP or T, keeping only E and P): an order the kitchen
-- already served (A) stays served unless more of it is to be printed. 'EXITO'.
DROP PROCEDURE IF EXISTS ProcesoPedidoFactura $$
CREATE PROCEDURE ProcesoPedidoFactura(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_descripcion VARCHAR(300), IN p_mesa_id VARCHAR(20),
    IN p_cant DECIMAL(18,3), IN p_cant_no_impresa DECIMAL(18,3), IN p_cantidad_preparada DECIMAL(18,3),
    IN p_cantidad_no_preparada DECIMAL(18,3), IN p_cantidad_para_llevar DECIMAL(18,3), IN p_cantidad_para_no_llevar DECIMAL(18,3),
    IN p_observaciones VARCHAR(500), IN p_estado VARCHAR(5), IN p_impreso VARCHAR(5), IN p_para_llevar VARCHAR(5),
    IN p_monto_total_linea DECIMAL(18,5), IN p_monto_no_impreso DECIMAL(18,5), IN p_nombre_cliente VARCHAR(200),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DECLARE v_mesa INT DEFAULT IF(TRIM(IFNULL(p_mesa_id, '')) REGEXP '^[0-9]+$', CAST(TRIM(p_mesa_id) AS UNSIGNED), 0);
    -- A Char parameter travels as its character, a Boolean as True/False.
    DECLARE v_impreso CHAR(1) DEFAULT IF(IFNULL(p_impreso, '0') IN ('1', 'True', 'true', 'S'), '1', '0');
    DECLARE v_llevar CHAR(1) DEFAULT IF(IFNULL(p_para_llevar, '0') IN ('1', 'True', 'true', 'S'), '1', '0');
    INSERT INTO pedidos_factura (id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, descripcion_producto, id_mesa,
        cantidad, cantidad_no_impresa, cantidad_preparada, cantidad_no_preparada, cantidad_para_llevar, cantidad_para_no_llevar,
        observaciones, estadoPedido, impreso, para_llevar, monto_total_linea, monto_total_linea_no_impreso, nombre_cliente,
        usuario, fecha_creacion, fecha_modificacion)
    VALUES (p_id_cliente_ws, p_id_facturaPV, p_codigo_producto, p_nom_localizacion, IFNULL(p_descripcion, ''), v_mesa,
        IFNULL(p_cant, 0), IFNULL(p_cant_no_impresa, 0), IFNULL(p_cantidad_preparada, 0), IFNULL(p_cantidad_no_preparada, 0),
        IFNULL(p_cantidad_para_llevar, 0), IFNULL(p_cantidad_para_no_llevar, 0), IFNULL(p_observaciones, ''),
        IFNULL(NULLIF(TRIM(p_estado), ''), 'NP'), v_impreso, v_llevar, IFNULL(p_monto_total_linea, 0), IFNULL(p_monto_no_impreso, 0),
        IFNULL(p_nombre_cliente, ''), IFNULL(p_usuario, ''), NOW(), NOW())
    ON DUPLICATE KEY UPDATE nom_localizacion = VALUES(nom_localizacion), descripcion_producto = VALUES(descripcion_producto),
        id_mesa = VALUES(id_mesa), cantidad = VALUES(cantidad), cantidad_no_impresa = VALUES(cantidad_no_impresa),
        cantidad_preparada = VALUES(cantidad_preparada), cantidad_no_preparada = VALUES(cantidad_no_preparada),
        cantidad_para_llevar = VALUES(cantidad_para_llevar), cantidad_para_no_llevar = VALUES(cantidad_para_no_llevar),
        observaciones = VALUES(observaciones),
        estadoPedido = IF(estadoPedido = 'A' AND VALUES(cantidad_no_impresa) = 0, 'A', VALUES(estadoPedido)), impreso = VALUES(impreso),
        para_llevar = VALUES(para_llevar), monto_total_linea = VALUES(monto_total_linea),
        monto_total_linea_no_impreso = VALUES(monto_total_linea_no_impreso), nombre_cliente = VALUES(nombre_cliente),
        usuario = VALUES(usuario), fecha_modificacion = NOW();
    SELECT 'EXITO' AS msg;
END $$

-- The orders of an invoice; with a printer type, only the products whose touch button sends them
-- to that kitchen printer (an empty type lists all). cantidad_total is printed plus still to print.
DROP PROCEDURE IF EXISTS SelectPedidosPorFactura $$
CREATE PROCEDURE SelectPedidosPorFactura(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_nom_localizacion VARCHAR(100),
    IN p_nombre_tipo_print VARCHAR(20))
BEGIN
    SELECT p.id_facturaPV, p.codigo_producto, p.codigo_producto AS producto, p.nom_localizacion, p.descripcion_producto,
           p.id_mesa, p.cantidad, p.cantidad_no_impresa, p.cantidad + p.cantidad_no_impresa AS cantidad_total,
           p.cantidad_preparada, p.cantidad_no_preparada, p.cantidad_para_llevar, p.cantidad_para_no_llevar,
           p.observaciones, p.estadoPedido, p.impreso, p.para_llevar, p.monto_total_linea, p.monto_total_linea_no_impreso,
           p.nombre_cliente, p.fecha_creacion, p.fecha_modificacion
      FROM pedidos_factura p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV
       AND (IFNULL(p_nombre_tipo_print, '') = ''
            OR EXISTS (SELECT 1 FROM productos_config_tactil c
                        WHERE c.id_cliente_ws = p.id_cliente_ws AND c.codigo_producto = p.codigo_producto
                          AND c.nom_localizacion = p.nom_localizacion AND c.nombre_tipo = p_nombre_tipo_print))
     ORDER BY p.fecha_creacion, p.codigo_producto;
END $$

-- Drops the order of one product (the line was taken off the invoice).
DROP PROCEDURE IF EXISTS EliminarLineaPedido $$
CREATE PROCEDURE EliminarLineaPedido(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_mesa INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DELETE FROM pedidos_factura
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND codigo_producto = p_codigo_producto;
    SELECT IF(ROW_COUNT() > 0, 'EXITO', 'El producto no tenía pedido.') AS msg;
END $$

-- Drops every order of an invoice that was abandoned.
DROP PROCEDURE IF EXISTS EliminarPedidoCompleto $$
CREATE PROCEDURE EliminarPedidoCompleto(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_nom_localizacion VARCHAR(100),
    IN p_usuario VARCHAR(50), IN p_zona VARCHAR(100))
BEGIN
    DELETE FROM pedidos_factura WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    SELECT 'EXITO' AS msg, ROW_COUNT() AS eliminados;
END $$

-- Touch screen of a location: tables 0-14 the first fifteen buttons (one row each, empty when
-- unused), 15 the service-charge percentage (company setting ISW), 16-18 the kitchen printers
-- DOBLE-FUNCION (Print2), IMPRESORA1 and IMPRESORA2 with their paper size.
DROP PROCEDURE IF EXISTS SelectproductosconfiLocalizacion $$
CREATE PROCEDURE SelectproductosconfiLocalizacion(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100))
BEGIN
    DECLARE i INT DEFAULT 0;
    WHILE i < 15 DO
        SELECT c.id_linea, c.codigo_producto, c.descripcion_producto, c.color, c.valor AS `Valor`, c.nombre_tipo
          FROM productos_config_tactil c
         WHERE c.id_cliente_ws = p_id_cliente_ws AND c.nom_localizacion = p_nom_localizacion
         ORDER BY c.id_linea LIMIT i, 1;
        SET i = i + 1;
    END WHILE;
    SELECT valor FROM configuracion_cliente_ws
     WHERE id_cliente_ws = p_id_cliente_ws AND atributo = 'ISW' AND IFNULL(valor, '') <> '';
    SELECT nombre AS Print2, tamano_papel, cortar_papel FROM impresoras_cliente
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND tipo = 'DOBLE-FUNCION'
     ORDER BY id_impresora DESC LIMIT 1;
    SELECT nombre AS IMPRESORA1, tamano_papel, cortar_papel FROM impresoras_cliente
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND tipo = 'IMPRESORA1'
     ORDER BY id_impresora DESC LIMIT 1;
    SELECT nombre AS IMPRESORA2, tamano_papel, cortar_papel FROM impresoras_cliente
     WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion AND tipo = 'IMPRESORA2'
     ORDER BY id_impresora DESC LIMIT 1;
END $$

-- Active products of a category (or of its direct subcategories) at the location whose code or
-- name holds the search text: code and name, for the touch screen's category picker.
DROP PROCEDURE IF EXISTS SelectProductosActivosPorCategoria $$
CREATE PROCEDURE SelectProductosActivosPorCategoria(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200), IN p_ubicacion VARCHAR(100),
    IN p_codigo_categoria VARCHAR(50))
BEGIN
    SELECT p.codigo_producto AS `Código Producto`, p.nom_producto AS `Producto`, p.precio_venta AS `Precio Venta`
      FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.nom_localizacion = p_ubicacion
       AND p.activo IN ('1', 'S')
       AND (p.codigo_categoria = p_codigo_categoria
            OR p.codigo_categoria IN (SELECT c.codigo FROM categorias c
                                       WHERE c.id_cliente_ws = p_id_cliente_ws AND c.padre = p_codigo_categoria))
       AND (IFNULL(p_busqueda, '') = '' OR p.codigo_producto LIKE CONCAT('%', p_busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY p.nom_producto;
END $$

-- ---------------------------------------------------------------------------------------------
-- Kitchen pages of the web application (stubs/FentabexWS/PaginasPedidos.vb)
-- ---------------------------------------------------------------------------------------------

-- Orders of a location in the given states (comma list, e.g. 'NP' or 'E,P') not older than the
-- company's PedidosDiasAntiguedadMostrar days (2 when unset), whose product, table or customer
-- holds the search text; then whether the company lets the kitchen change states.
DROP PROCEDURE IF EXISTS PedidosWebConsulta $$
CREATE PROCEDURE PedidosWebConsulta(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_estados VARCHAR(50),
    IN p_busqueda VARCHAR(200))
BEGIN
    DECLARE v_dias INT DEFAULT 2;
    SELECT CAST(valor AS SIGNED) INTO v_dias FROM configuracion_cliente_ws
     WHERE id_cliente_ws = p_id_cliente_ws AND atributo = 'PedidosDiasAntiguedadMostrar' AND valor REGEXP '^[0-9]+$';
    SELECT p.id_facturaPV, p.codigo_producto, p.descripcion_producto, p.id_mesa,
           IFNULL(m.nom_mesa, IF(p.id_mesa = 0, '', CONCAT('Mesa ', p.id_mesa))) AS nombre_mesa,
           p.cantidad + p.cantidad_no_impresa AS cantidad_total, p.cantidad_para_llevar, p.observaciones,
           p.nombre_cliente, p.estadoPedido,
           CASE p.estadoPedido WHEN 'NP' THEN 'Pendiente' WHEN 'E' THEN 'En espera' WHEN 'P' THEN 'Procesando'
                               WHEN 'A' THEN 'Atendido' ELSE p.estadoPedido END AS estado,
           DATE_FORMAT(IFNULL(p.fecha_atendido, p.fecha_creacion), '%H:%i') AS hora
      FROM pedidos_factura p
      LEFT JOIN mesas_pv m ON m.id_cliente_ws = p.id_cliente_ws AND m.nom_localizacion = p.nom_localizacion AND m.id_mesa = p.id_mesa
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.nom_localizacion = p_nom_localizacion
       AND FIND_IN_SET(p.estadoPedido, REPLACE(p_estados, ' ', '')) > 0
       AND p.fecha_creacion >= DATE_SUB(CURDATE(), INTERVAL v_dias DAY)
       AND (IFNULL(p_busqueda, '') = '' OR p.descripcion_producto LIKE CONCAT('%', p_busqueda, '%')
            OR p.nombre_cliente LIKE CONCAT('%', p_busqueda, '%') OR IFNULL(m.nom_mesa, '') LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY p.fecha_creacion, p.id_facturaPV, p.codigo_producto;
    SELECT valor AS permitir FROM configuracion_cliente_ws
     WHERE id_cliente_ws = p_id_cliente_ws AND atributo = 'PedidosPermitirCambioEstado';
END $$

-- Moves an order to E (waiting), P (being prepared) or A (served). Served records the time and
-- counts the whole quantity as prepared. 'EXITO' or the reason it could not.
DROP PROCEDURE IF EXISTS PedidosWebCambiarEstado $$
CREATE PROCEDURE PedidosWebCambiarEstado(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_facturaPV INT,
    IN p_codigo_producto VARCHAR(50), IN p_estado VARCHAR(5), IN p_usuario VARCHAR(50))
BEGIN
    IF IFNULL(p_estado, '') NOT IN ('NP', 'E', 'P', 'A') THEN
        SELECT 'Estado de pedido no válido.' AS msg;
    ELSEIF EXISTS (SELECT 1 FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws
                     AND atributo = 'PedidosPermitirCambioEstado' AND valor = 'False') THEN
        SELECT 'La empresa no permite cambiar el estado de los pedidos.' AS msg;
    ELSE
        UPDATE pedidos_factura
           SET estadoPedido = p_estado,
               cantidad_preparada = IF(p_estado = 'A', cantidad + cantidad_no_impresa, cantidad_preparada),
               cantidad_no_preparada = IF(p_estado = 'A', 0, cantidad_no_preparada),
               fecha_atendido = IF(p_estado = 'A', NOW(), NULL),
               usuario = IFNULL(p_usuario, usuario), fecha_modificacion = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND nom_localizacion = p_nom_localizacion
           AND id_facturaPV = p_id_facturaPV AND codigo_producto = p_codigo_producto;
        SELECT IF(ROW_COUNT() > 0, 'EXITO', 'El pedido no existe.') AS msg;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Invoices of the restaurant (A07's facturas_pv / detalle_facturas_pv)
-- ---------------------------------------------------------------------------------------------

-- The open invoices seated at a table (still something to pay, or not yet saved), seated inside
-- the window (dd/MM/yyyy), of a currency ('-' any). Columns by position: 0 invoice, 7 customer,
-- 13 sale, 14 discount, 15 tax, 22 pending; and by name those the edit screen is opened with.
DROP PROCEDURE IF EXISTS SelectMesaFacturasPV $$
CREATE PROCEDURE SelectMesaFacturasPV(IN p_id_cliente_ws INT, IN p_nom_localizacion VARCHAR(100), IN p_id_mesa INT,
    IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20), IN p_moneda VARCHAR(5))
BEGIN
    DECLARE v_ini DATE DEFAULT IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), '1900-01-01');
    DECLARE v_fin DATE DEFAULT IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), '9999-12-31');
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `N° Terminal`, f.nom_localizacion AS `Localización`, IFNULL(f.fecha_emision, f.fecha_creacion) AS `Fecha`,
           IFNULL(m.nom_mesa, CAST(mf.id_mesa AS CHAR)) AS `Mesa`,
           IF(f.cliente = '', 'CLIENTE GENERICO', f.cliente) AS `Cliente`, f.identificacion_cliente AS `Identificación`,
           f.id_condicion_venta AS `Condición Venta`, f.id_medio_pago AS `Medio Pago`, f.id_moneda AS `Moneda`,
           f.tipo_cambio AS `Tipo Cambio`,
           ROUND((SELECT IFNULL(SUM(d.monto_total), 0) FROM detalle_facturas_pv d
                   WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 2) AS `Total Venta`,
           ROUND((SELECT IFNULL(SUM(d.monto_descuento), 0) FROM detalle_facturas_pv d
                   WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 2) AS `Total Descuento`,
           ROUND((SELECT IFNULL(SUM(d.monto_impuesto), 0) FROM detalle_facturas_pv d
                   WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 2) AS `Total Impuesto`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           ROUND(a07_pagado_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total abonado`,
           f.usuario AS `Usuario Creación`, IFNULL(v.usuario_venta, '') AS `Usuario Venta`, IFNULL(u.nombre, '') AS `Nombre Usuario Venta`,
           f.observaciones AS `Observaciones`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Total Pendiente de Pago`,
           f.estado AS `Estado`
      FROM mesas_facturas mf
      JOIN facturas_pv f ON f.id_cliente_ws = mf.id_cliente_ws AND f.id_facturaPV = mf.id_facturaPV
      LEFT JOIN mesas_pv m ON m.id_cliente_ws = mf.id_cliente_ws AND m.nom_localizacion = mf.nom_localizacion AND m.id_mesa = mf.id_mesa
      LEFT JOIN ventas_vendedor v ON v.id_cliente_ws = f.id_cliente_ws AND v.id_facturaPV = f.id_facturaPV
      LEFT JOIN usuarios u ON u.id_cliente_ws = v.id_cliente_ws AND u.usuario = v.usuario_venta
     WHERE mf.id_cliente_ws = p_id_cliente_ws AND mf.nom_localizacion = p_nom_localizacion AND mf.id_mesa = p_id_mesa
       AND DATE(mf.fecha) BETWEEN v_ini AND v_fin
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (f.estado = 'TEMPORAL' OR a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0)
     ORDER BY f.id_facturaPV;
END $$

-- The lines of an invoice as the split-the-bill screen moves them between the invoice and the new
-- one: 1 code, 2 name and 3 quantity are shown; the rest is what re-adding a line needs (its
-- price with tax as typed, discounts and exemption). TP is text, as the screen marks its own
-- service-charge row "S".
DROP PROCEDURE IF EXISTS SelectProductosFacturaParaDividir $$
CREATE PROCEDURE SelectProductosFacturaParaDividir(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT CAST(d.linea AS CHAR) AS `TP`, d.codigo_producto AS `Código Producto`, d.descripcion_producto AS `Nombre Producto`,
           d.cantidad AS `Cantidad`, d.precio_unitario AS `Precio Unitario`, ROUND(d.monto_total, 2) AS `Sub Total`,
           ROUND(d.monto_descuento, 2) AS `Descuento`, ROUND(d.subtotal, 2) AS `Sub Total descuento`,
           ROUND(d.monto_impuesto, 2) AS `Impuestos`, ROUND(d.monto_total_linea, 2) AS `Total Linea`,
           d.exento AS `IsExonerado`, CAST(d.exonerado AS CHAR) AS `Enoneracion Impuesto Activo`,
           d.exoneracion_tipo AS `Codigo Tipo Exoneracion`, d.exoneracion_autorizacion AS `Codigo Autorizacion Exoneracion`,
           d.exoneracion_institucion AS `Institucion Exoneracion`, d.exoneracion_porcentaje AS `Porcentaje Exoneracion`,
           d.descuento_producto AS `Descuento Producto`, d.descuento_factura AS `Descuento Factura`,
           IF(d.codigo_producto = 'ISW', d.precio_unitario,
              ROUND(IF(d.precio_ingresado > 0, d.precio_ingresado, d.precio_unitario * (1 + d.tarifa_impuesto / 100)), 5)) AS `Precio Ingresado`
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_num_documento
     ORDER BY d.linea;
END $$

-- Adds a line to an invoice as ProcesoDetalleFacturasPVConExoneracionPrecioExtra does (with the
-- product's price list 1 when no price is typed). Code ISW is the restaurant's service charge:
-- one line of the amount given (precio), without VAT or discount, replaced each time.
DROP PROCEDURE IF EXISTS ProcesoDetalleFacturasPVConExoneracion $$
CREATE PROCEDURE ProcesoDetalleFacturasPVConExoneracion(IN p_id_cliente_ws INT, IN p_id_facturaPV INT,
    IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(18,3),
    IN p_precio DECIMAL(18,5), IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_codigo_tipo_exoneracion VARCHAR(5),
    IN p_codigo_autorizacion VARCHAR(100), IN p_nombre_institucion VARCHAR(300), IN p_porcentaje_exoneracion INT,
    IN p_fecha_emision_exoneracion VARCHAR(30), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_clave VARCHAR(60);
    DECLARE v_linea INT;
    IF p_codigo_producto <> 'ISW' THEN
        CALL ProcesoDetalleFacturasPVConExoneracionPrecioExtra(p_id_cliente_ws, p_id_facturaPV, p_codigo_producto, p_nom_localizacion,
            p_cant, p_descuento, p_precio, p_isexonerado, p_exoneracion_activa, p_codigo_tipo_exoneracion, p_codigo_autorizacion,
            p_nombre_institucion, p_porcentaje_exoneracion, p_fecha_emision_exoneracion, '', p_usuario, p_zona_horaria);
        LEAVE proc;
    END IF;

    SELECT estado, consecutivoMH INTO v_estado, v_clave FROM facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado IS NULL THEN
        SELECT 'La factura no existe.' AS mensaje; LEAVE proc;
    END IF;
    IF v_clave <> '0' THEN
        SELECT 'La factura ya fue enviada a Hacienda y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV) <> 0 THEN
        SELECT 'La factura ya tiene pagos y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF IFNULL(p_precio, 0) <= 0 THEN
        SELECT 'El monto del servicio debe ser mayor a cero.' AS mensaje; LEAVE proc;
    END IF;

    SELECT linea INTO v_linea FROM detalle_facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND codigo_producto = 'ISW' LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT IFNULL(MAX(linea), 0) + 1 INTO v_linea FROM detalle_facturas_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        INSERT INTO detalle_facturas_pv (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto, nom_localizacion,
                                         unidad, cantidad, precio_unitario, monto_total, monto_descuento, subtotal,
                                         monto_impuesto, monto_total_linea, usuario, fecha)
        VALUES (p_id_cliente_ws, p_id_facturaPV, v_linea, 'ISW', 'Impuesto de servicio', p_nom_localizacion,
                'Sp', 0, 0, 0, 0, 0, 0, 0, IFNULL(p_usuario, ''), NOW());
    END IF;
    UPDATE detalle_facturas_pv
       SET cantidad = 1, precio_unitario = ROUND(p_precio, 5), precio_ingresado = ROUND(p_precio, 5),
           descuento_producto = 0, descuento_factura = 0, codigo_tarifa_iva = '', tarifa_impuesto = 0, exento = '0',
           exonerado = 0, usuario = IFNULL(p_usuario, ''), fecha = NOW()
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
    CALL a07_calcular_linea(p_id_cliente_ws, p_id_facturaPV, v_linea);
    SELECT 'EXITO' AS mensaje;
END $$

-- The kitchen ticket of an invoice for one kitchen printer: like ObtenerInformacionFactura, 0 the
-- header and issuer, 1 the lines whose touch button sends them to that printer (all when the
-- printer type is empty), 2 totals, 3 payments, 4 the location.
DROP PROCEDURE IF EXISTS ObtenerInformacionFacturaImprimirPedidos $$
CREATE PROCEDURE ObtenerInformacionFacturaImprimirPedidos(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_nombre_tipo VARCHAR(20))
BEGIN
    SELECT f.id_facturaPV, f.consecutivoMH, f.sucursal, f.nro_terminal, f.nom_localizacion,
           IF(f.cliente = '', 'CLIENTE GENERICO', f.cliente) AS cliente,
           IFNULL(f.fecha_emision, f.fecha_creacion) AS fecha, f.usuario, f.estado,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf WHERE cf.id_cliente_ws = c.id_cliente_ws
                    AND cf.atributo = 'NombreComercial' AND cf.valor <> ''), c.nombre) AS nombre_comercial_cliente,
           c.nombre AS nombre_cliente, c.identificacion AS identificacion_cliente,
           IFNULL((SELECT pr.nombre_provincia FROM clientes_direcciones d JOIN provincias pr ON pr.id_provincia = d.id_provincia
                    WHERE d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S' ORDER BY d.ind_principal DESC LIMIT 1), '') AS nombre_provincia,
           IFNULL((SELECT ca.nombre_canton FROM clientes_direcciones d
                     JOIN cantones ca ON ca.id_provincia = d.id_provincia AND ca.id_canton = d.id_canton
                    WHERE d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S' ORDER BY d.ind_principal DESC LIMIT 1), '') AS nombre_canton,
           IFNULL((SELECT di.nombre_distrito FROM clientes_direcciones d
                     JOIN distritos di ON di.id_provincia = d.id_provincia AND di.id_canton = d.id_canton AND di.id_distrito = d.id_distrito
                    WHERE d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S' ORDER BY d.ind_principal DESC LIMIT 1), '') AS nombre_distrito,
           IFNULL((SELECT d.sennas FROM clientes_direcciones d
                    WHERE d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S' ORDER BY d.ind_principal DESC LIMIT 1), '') AS sennas
      FROM facturas_pv f JOIN clientes_ws c ON c.id_cliente_ws = f.id_cliente_ws
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
    SELECT d.linea, d.codigo_producto, d.codigo_producto AS producto, d.descripcion_producto, d.cantidad,
           ROUND(d.precio_unitario, 2) AS precio_unitario, ROUND(d.monto_descuento, 2) AS monto_descuento, d.tarifa_impuesto,
           ROUND(d.monto_impuesto, 2) AS monto_impuesto, ROUND(d.monto_total_linea, 2) AS monto_total_linea
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV
       AND (IFNULL(p_nombre_tipo, '') = ''
            OR EXISTS (SELECT 1 FROM productos_config_tactil c
                        WHERE c.id_cliente_ws = d.id_cliente_ws AND c.codigo_producto = d.codigo_producto
                          AND c.nom_localizacion = d.nom_localizacion AND c.nombre_tipo = p_nombre_tipo))
     ORDER BY d.linea;
    SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) AS total_venta, ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) AS total_descuentos,
           ROUND(IFNULL(SUM(d.subtotal), 0), 2) AS total_venta_neta, ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) AS total_impuesto,
           ROUND(IFNULL(SUM(d.monto_total_linea), 0), 2) AS total_comprobante
      FROM detalle_facturas_pv d WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV;
    SELECT p.id_pago, p.nom_formaPago, ROUND(p.monto, 2) AS monto, ROUND(p.monto_pendiente, 2) AS monto_pendiente, p.fecha
      FROM pagos_facturas_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV ORDER BY p.id_pago;
    SELECT f.nom_localizacion, f.sucursal, f.nro_terminal,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf WHERE cf.id_cliente_ws = f.id_cliente_ws
                    AND cf.atributo = CONCAT('DireccionSucursal_', f.nom_localizacion)), '') AS DireccionSucursal
      FROM facturas_pv f WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
END $$

DELIMITER ;
