-- Stand-in for the remote service FentabexToolsService, area A23 (offline files and
-- synchronisation): what a terminal working without connection downloads into its local database
-- (customers, products with their taxes and discounts, users, the data its ticket prints) and what
-- it sends up when it synchronises (the customers, products and invoices made offline). The rows
-- sent up land in the server's own tables (A02 customers, A03/A07 products, A07 invoices), so the
-- server's lists show them. Idempotent.
USE fentabexws;

-- Invoices received from the terminals: the local number (per branch, terminal and location) and
-- the number the server gave it, so sending the same invoice twice does not sell it twice.
CREATE TABLE IF NOT EXISTS facturas_sincronizadas (
    id_cliente_ws INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL,
    nro_terminal VARCHAR(10) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    id_factura_local INT NOT NULL,
    id_facturaPV INT NOT NULL,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NOT NULL,
    PRIMARY KEY (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, id_factura_local)
);

-- Users who work without connection (or on a slow one): they sell on the local screens.
INSERT IGNORE INTO usuarios (id_cliente_ws, usuario, password, nombre, rol, nom_localizacion, modo_conexion) VALUES
    (1, 'sinconexion', 'local123', 'Sonia Sin Conexión', '01', 'PRINCIPAL', 'SINCONEXION'),
    (1, 'conexionlenta', 'lenta123', 'Luis Conexión Lenta', '01', 'PRINCIPAL', 'CONEXIONLENTA');

DELIMITER $$

-- How a product table writes yes/no: the products table of the stand-in defaults activo to 'S'
-- or to '1' depending on which area created it, and the synchronisation writes the same.
DROP FUNCTION IF EXISTS a23_si_no $$
CREATE FUNCTION a23_si_no(p_tabla VARCHAR(64), p_columna VARCHAR(64), p_valor VARCHAR(10)) RETURNS VARCHAR(1)
    READS SQL DATA
BEGIN
    DECLARE v_defecto VARCHAR(20);
    DECLARE v_si BOOLEAN;
    SELECT TRIM(BOTH '''' FROM c.COLUMN_DEFAULT) INTO v_defecto
      FROM information_schema.COLUMNS c
     WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = p_tabla AND c.COLUMN_NAME = p_columna;
    SET v_si = IFNULL(p_valor, '') IN ('1', 'S', 'true', 'True');
    IF v_defecto IN ('S', 'N') THEN
        RETURN IF(v_si, 'S', 'N');
    END IF;
    RETURN IF(v_si, '1', '0');
END $$

-- ---------------------------------------------------------------------------------------------
-- Down: what the terminal copies into its local database (the columns are those of the local
-- tables it copies them into).
-- ---------------------------------------------------------------------------------------------

-- The company's customers with their main phone, address and e-mail, and the credit they use.
DROP PROCEDURE IF EXISTS SelectClientesFacturacionParaSincronizarLocalmente $$
CREATE PROCEDURE SelectClientesFacturacionParaSincronizarLocalmente(IN p_cliente_ws INT)
BEGIN
    SELECT c.id_cliente_ws AS id_cliente_fentabex, c.nombre, c.apellidos, c.nombre_empresa,
           c.id_tipo_identificacion, c.identificacion_cliente, c.descuento, c.activo AS Activo,
           c.precio_venta_default,
           t.id_tipo_telefono, t.id_pais AS id_pais_telefono, t.telefono,
           d.id_provincia, d.id_canton, d.id_distrito, d.id_barrio, d.sennas,
           (SELECT co.correo FROM clientes_correos co
             WHERE co.id_cliente_ws = c.id_cliente_ws AND co.es_cliente_fentabex = 'N'
               AND co.identificacion_cliente = c.identificacion_cliente
             ORDER BY co.ind_principal DESC, co.fecha LIMIT 1) AS correo,
           c.usuario_registro AS Usuariocreacion, c.fecha_registro AS fechacreacion,
           IFNULL(c.usuario_modifica, c.usuario_registro) AS Usuario,
           IFNULL(c.fecha_modifica, c.fecha_registro) AS fechaupdate,
           1 AS sincronizado,
           c.limite_credito, c.credito_activo AS credito_cliente_activo,
           a07_credito_utilizado(c.id_cliente_ws, c.identificacion_cliente) AS monto_utilizado_credito
      FROM clientes c
      LEFT JOIN clientes_telefonos t
        ON t.id_cliente_ws = c.id_cliente_ws AND t.es_cliente_fentabex = 'N'
       AND t.identificacion_cliente = c.identificacion_cliente
       AND t.telefono = (SELECT t2.telefono FROM clientes_telefonos t2
                          WHERE t2.id_cliente_ws = c.id_cliente_ws AND t2.es_cliente_fentabex = 'N'
                            AND t2.identificacion_cliente = c.identificacion_cliente
                          ORDER BY t2.ind_principal DESC, t2.fecha LIMIT 1)
      LEFT JOIN clientes_direcciones d
        ON d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'N'
       AND d.identificacion_cliente = c.identificacion_cliente
       AND CONCAT_WS('-', d.id_provincia, d.id_canton, d.id_distrito, d.id_barrio) =
           (SELECT CONCAT_WS('-', d2.id_provincia, d2.id_canton, d2.id_distrito, d2.id_barrio)
              FROM clientes_direcciones d2
             WHERE d2.id_cliente_ws = c.id_cliente_ws AND d2.es_cliente_fentabex = 'N'
               AND d2.identificacion_cliente = c.identificacion_cliente
             ORDER BY d2.ind_principal DESC, d2.fecha LIMIT 1)
     WHERE c.id_cliente_ws = p_cliente_ws
     ORDER BY c.nombre, c.apellidos;
END $$

-- The company's products in every location.
DROP PROCEDURE IF EXISTS SelectProductosParaSincronizarLocalmente $$
CREATE PROCEDURE SelectProductosParaSincronizarLocalmente(IN p_cliente_ws INT)
BEGIN
    SELECT p.id_cliente_ws, p.codigo_producto, p.nom_producto, p.id_tipo_producto AS id_tipo_codigo,
           p.cod_proveedor, p.cod_tipo_producto AS tipo_producto, p.codigo_categoria AS codigoCategorias,
           p.nom_localizacion, p.id_unidadmedida AS id_unidad_medida, p.id_unidadmedidapv AS unidadPV,
           p.tamano, p.existencia_actual, p.existencia_min, p.unidades_reponer, p.precio_compra,
           p.utilidad_porcentual, p.precio_venta,
           IF(p.actualizar_precioconcompra IN ('1', 'S'), '1', '0') AS actualizar_precioconcompra,
           p.observaciones AS Observaciones,
           IF(p.activo IN ('1', 'S'), '1', '0') AS Activo,
           IF(p.compuesto IN ('1', 'S'), '1', '0') AS Compuesto,
           p.usuario AS Usuariocreacion, p.fecha AS fechacreacion, p.usuario AS Usuario, p.fecha AS fechaupdate,
           p.codigo_cabys, p.precio_venta2, p.precio_venta3, 1 AS sincronizado, 0 AS nuevo
      FROM productos_pv p
     WHERE p.id_cliente_ws = p_cliente_ws
     ORDER BY p.codigo_producto, p.nom_localizacion;
END $$

DROP PROCEDURE IF EXISTS SelectImpuestosProductosParaSincronizarLocalmente $$
CREATE PROCEDURE SelectImpuestosProductosParaSincronizarLocalmente(IN p_cliente_ws INT)
BEGIN
    SELECT i.id_cliente_ws, i.codigo_producto, i.id_impuesto, IF(i.activo IN ('1', 'S'), '1', '0') AS Activo,
           i.codigo_tarifa_iva AS CodigoTarifa, '' AS Usuariocreacion, NULL AS fechacreacion,
           '' AS Usuario, NULL AS fechaupdate, 1 AS sincronizado
      FROM productos_pv_impuestos i
     WHERE i.id_cliente_ws = p_cliente_ws;
END $$

DROP PROCEDURE IF EXISTS SelectDescuentosProductosParaSincronizarLocalmente $$
CREATE PROCEDURE SelectDescuentosProductosParaSincronizarLocalmente(IN p_cliente_ws INT)
BEGIN
    SELECT d.id_cliente_ws, d.codigo_producto, d.id_descuento, d.tarifa_descuento AS tarifadescuento,
           IF(d.activo IN ('1', 'S'), '1', '0') AS Activo, '' AS Usuariocreacion, NULL AS fechacreacion,
           '' AS Usuario, NULL AS fechaupdate, 1 AS sincronizado
      FROM productos_pv_descuentos d
     WHERE d.id_cliente_ws = p_cliente_ws;
END $$

-- The company's users with the terminal and printer of their location (the login name is the
-- cedula of the local table).
DROP PROCEDURE IF EXISTS SelectUsuariosClienteParaSincronizarLocalmente $$
CREATE PROCEDURE SelectUsuariosClienteParaSincronizarLocalmente(IN p_cliente_ws INT)
BEGIN
    SELECT u.id_cliente_ws, u.rol AS CodRol, u.usuario AS cedula, u.nombre, '' AS apellidos, u.correo AS email,
           '' AS tel1, u.password AS Password, l.sucursal, l.nro_terminal, u.nom_localizacion,
           u.activo AS Activo, '' AS Usuariocreacion, NULL AS fechacreacion, '' AS Usuario, NULL AS fechaupdate,
           l.nombre_impresora, CAST(l.tamano_papel AS UNSIGNED) AS tamano_papel, l.cortar_papel,
           NULL AS tokenResetPassword, NULL AS tokenResetPasswordLimit,
           '' AS protocolo, '' AS portname, '' AS baudrate, '' AS parity, '' AS stopbits,
           u.modo_conexion, 1 AS sincronizado
      FROM usuarios u
      LEFT JOIN localizaciones l ON l.id_cliente_ws = u.id_cliente_ws AND l.nom_localizacion = u.nom_localizacion
     WHERE u.id_cliente_ws = p_cliente_ws
     ORDER BY u.usuario;
END $$

-- What a ticket printed offline carries of the company, for the terminal's branch.
DROP PROCEDURE IF EXISTS DatosImprimirTicketTerminal $$
CREATE PROCEDURE DatosImprimirTicketTerminal(IN p_id_cliente_ws INT, IN p_sucursal VARCHAR(5), IN p_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100))
BEGIN
    CALL a07_cargar_emisor(p_id_cliente_ws);
    SELECT e.nombre_comercial_cliente, e.nombre_cliente, e.identificacion_cliente, IFNULL(e.telefono, '') AS telefono,
           IFNULL(e.correo, '') AS correo, IFNULL(e.nombre_canton, '') AS nombre_canton,
           IFNULL(e.nombre_distrito, '') AS nombre_distrito, IFNULL(e.sennas, '') AS sennas,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf
                    WHERE cf.id_cliente_ws = p_id_cliente_ws AND cf.atributo = CONCAT('DireccionSucursal', p_sucursal)), '') AS DireccionSucursal,
           l.sucursal, l.nro_terminal, l.nom_localizacion, l.nombre_impresora
      FROM a07_emisor e
      LEFT JOIN localizaciones l ON l.id_cliente_ws = p_id_cliente_ws AND l.nom_localizacion = p_nom_localizacion;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
END $$

-- ---------------------------------------------------------------------------------------------
-- Up: what the terminal sends (DataTables as JSON arrays of rows). Each answers one row per
-- record with ERRONEA '0' when the server took it and '1' with the reason otherwise; the terminal
-- marks or deletes only the accepted ones.
-- ---------------------------------------------------------------------------------------------

-- Customers made or changed offline, with their address, phone and e-mail (added to the ones the
-- server has, as the main ones; canton, district and barrio codes written with two digits as
-- Hacienda's catalogue has them).
DROP PROCEDURE IF EXISTS SincronizarClientesRemoto $$
CREATE PROCEDURE SincronizarClientesRemoto(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100),
    IN p_clientes LONGTEXT, IN p_direcciones LONGTEXT, IN p_telefonos LONGTEXT, IN p_correos LONGTEXT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS a23_clientes;
    CREATE TEMPORARY TABLE a23_clientes AS
    SELECT j.*,
           CASE WHEN IFNULL(TRIM(j.identificacion_cliente), '') = '' THEN 'Falta la identificación del cliente.'
                WHEN IFNULL(TRIM(j.nombre), '') = '' THEN 'Falta el nombre del cliente.'
                WHEN IFNULL(j.id_tipo_identificacion, '') NOT IN ('01', '02', '03', '04') THEN 'Tipo de identificación inválido.'
                WHEN j.id_tipo_identificacion = '01' AND (LENGTH(j.identificacion_cliente) <> 9 OR j.identificacion_cliente NOT REGEXP '^[0-9]+$')
                     THEN 'La cédula física tiene 9 dígitos.'
                WHEN j.id_tipo_identificacion = '02' AND (LENGTH(j.identificacion_cliente) <> 10 OR j.identificacion_cliente NOT REGEXP '^[0-9]+$')
                     THEN 'La cédula jurídica tiene 10 dígitos.'
                WHEN j.id_tipo_identificacion = '03' AND j.identificacion_cliente NOT REGEXP '^[0-9]{11,12}$'
                     THEN 'El DIMEX tiene 11 o 12 dígitos.'
                WHEN j.id_tipo_identificacion = '04' AND j.identificacion_cliente NOT REGEXP '^[0-9]{10}$'
                     THEN 'El NITE tiene 10 dígitos.'
                ELSE '' END AS error
      FROM JSON_TABLE(IFNULL(p_clientes, '[]'), '$[*]' COLUMNS (
               nombre VARCHAR(200) PATH '$.nombre',
               apellidos VARCHAR(200) PATH '$.apellidos',
               nombre_empresa VARCHAR(300) PATH '$.nombre_empresa',
               id_tipo_identificacion VARCHAR(2) PATH '$.id_tipo_identificacion',
               identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente',
               descuento DECIMAL(9,2) PATH '$.descuento',
               activo INT PATH '$.Activo',
               precio_venta_default VARCHAR(1) PATH '$.precio_venta_default',
               correos_copia VARCHAR(1000) PATH '$.correos_copia',
               limite_credito DECIMAL(18,2) PATH '$.limite_credito',
               credito_activo INT PATH '$.credito_cliente_activo')) j;

    INSERT INTO clientes (id_cliente_ws, id_tipo_identificacion, identificacion_cliente, nombre, apellidos, nombre_empresa,
                          activo, descuento, correos_copia, limite_credito, credito_activo, precio_venta_default,
                          usuario_registro, fecha_registro)
    SELECT p_id_cliente_ws, t.id_tipo_identificacion, TRIM(t.identificacion_cliente), t.nombre, IFNULL(t.apellidos, ''),
           IFNULL(NULLIF(t.nombre_empresa, ''), CONCAT_WS(' ', t.nombre, t.apellidos)), IFNULL(t.activo, 1),
           IFNULL(t.descuento, 0), IFNULL(t.correos_copia, ''), IFNULL(t.limite_credito, 0), IFNULL(t.credito_activo, 0),
           IFNULL(NULLIF(t.precio_venta_default, ''), '1'), IFNULL(p_usuario, ''), NOW()
      FROM a23_clientes t
     WHERE t.error = ''
    ON DUPLICATE KEY UPDATE
        id_tipo_identificacion = VALUES(id_tipo_identificacion), nombre = VALUES(nombre), apellidos = VALUES(apellidos),
        nombre_empresa = VALUES(nombre_empresa), activo = VALUES(activo), descuento = VALUES(descuento),
        correos_copia = VALUES(correos_copia), limite_credito = VALUES(limite_credito),
        credito_activo = VALUES(credito_activo), precio_venta_default = VALUES(precio_venta_default),
        usuario_modifica = IFNULL(p_usuario, ''), fecha_modifica = NOW();

    -- The address, phone and e-mail sent become the customer's main ones.
    UPDATE clientes_direcciones x
      JOIN JSON_TABLE(IFNULL(p_direcciones, '[]'), '$[*]' COLUMNS (identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente')) j
        ON j.identificacion_cliente = x.identificacion_cliente
       SET x.ind_principal = 0
     WHERE x.id_cliente_ws = p_id_cliente_ws AND x.es_cliente_fentabex = 'N';
    INSERT INTO clientes_direcciones (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                      id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal, usuario, fecha)
    SELECT p_id_cliente_ws, 'N', j.id_tipo_identificacion, j.identificacion_cliente, j.id_provincia, LPAD(j.id_canton, 2, '0'),
           LPAD(j.id_distrito, 2, '0'), LPAD(j.id_barrio, 2, '0'), IFNULL(j.sennas, ''), 1, IFNULL(p_usuario, ''), NOW()
      FROM JSON_TABLE(IFNULL(p_direcciones, '[]'), '$[*]' COLUMNS (
               id_tipo_identificacion VARCHAR(2) PATH '$.id_tipo_identificacion',
               identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente',
               id_provincia VARCHAR(1) PATH '$.id_provincia', id_canton VARCHAR(2) PATH '$.id_canton',
               id_distrito VARCHAR(2) PATH '$.id_distrito', id_barrio VARCHAR(2) PATH '$.id_barrio',
               sennas VARCHAR(500) PATH '$.sennas')) j
      JOIN a23_clientes t ON t.identificacion_cliente = j.identificacion_cliente AND t.error = ''
    ON DUPLICATE KEY UPDATE sennas = VALUES(sennas), ind_principal = 1, usuario = VALUES(usuario), fecha = NOW();

    UPDATE clientes_telefonos x
      JOIN JSON_TABLE(IFNULL(p_telefonos, '[]'), '$[*]' COLUMNS (identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente')) j
        ON j.identificacion_cliente = x.identificacion_cliente
       SET x.ind_principal = 0
     WHERE x.id_cliente_ws = p_id_cliente_ws AND x.es_cliente_fentabex = 'N';
    INSERT INTO clientes_telefonos (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                    telefono, id_tipo_telefono, id_pais, ind_principal, usuario, fecha)
    SELECT p_id_cliente_ws, 'N', j.id_tipo_identificacion, j.identificacion_cliente, j.telefono, j.id_tipo_telefono,
           IFNULL(j.id_pais, '506'), 1, IFNULL(p_usuario, ''), NOW()
      FROM JSON_TABLE(IFNULL(p_telefonos, '[]'), '$[*]' COLUMNS (
               id_tipo_identificacion VARCHAR(2) PATH '$.id_tipo_identificacion',
               identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente',
               telefono BIGINT PATH '$.telefono', id_tipo_telefono INT PATH '$.id_tipo_telefono',
               id_pais VARCHAR(5) PATH '$.id_pais')) j
      JOIN a23_clientes t ON t.identificacion_cliente = j.identificacion_cliente AND t.error = ''
     WHERE j.telefono IS NOT NULL
    ON DUPLICATE KEY UPDATE id_tipo_telefono = VALUES(id_tipo_telefono), id_pais = VALUES(id_pais), ind_principal = 1,
                            usuario = VALUES(usuario), fecha = NOW();

    UPDATE clientes_correos x
      JOIN JSON_TABLE(IFNULL(p_correos, '[]'), '$[*]' COLUMNS (identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente')) j
        ON j.identificacion_cliente = x.identificacion_cliente
       SET x.ind_principal = 0
     WHERE x.id_cliente_ws = p_id_cliente_ws AND x.es_cliente_fentabex = 'N';
    INSERT INTO clientes_correos (id_cliente_ws, es_cliente_fentabex, id_tipo_identificacion, identificacion_cliente,
                                  correo, ind_principal, usuario, fecha)
    SELECT p_id_cliente_ws, 'N', j.id_tipo_identificacion, j.identificacion_cliente, TRIM(j.correo), 1, IFNULL(p_usuario, ''), NOW()
      FROM JSON_TABLE(IFNULL(p_correos, '[]'), '$[*]' COLUMNS (
               id_tipo_identificacion VARCHAR(2) PATH '$.id_tipo_identificacion',
               identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente',
               correo VARCHAR(200) PATH '$.correo')) j
      JOIN a23_clientes t ON t.identificacion_cliente = j.identificacion_cliente AND t.error = ''
     WHERE IFNULL(j.correo, '') LIKE '%_@_%._%'
    ON DUPLICATE KEY UPDATE ind_principal = 1, usuario = VALUES(usuario), fecha = NOW();

    SELECT t.identificacion_cliente AS `IDENTIFICACION`, t.id_tipo_identificacion AS `TIPO IDENTIFICACION`,
           IF(t.error = '', 'Cliente sincronizado.', t.error) AS `MENSAJE`, IF(t.error = '', '0', '1') AS `ERRONEA`
      FROM a23_clientes t;
    DROP TEMPORARY TABLE IF EXISTS a23_clientes;
END $$

-- Products made or changed offline with their taxes and discounts. A product new to the server
-- comes with the stock it had before the terminal's own sales (those sales bring it down when
-- their invoices arrive); a product the server has keeps its stock, which moves with the
-- documents.
DROP PROCEDURE IF EXISTS SincronizarProductosRemoto $$
CREATE PROCEDURE SincronizarProductosRemoto(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100),
    IN p_productos LONGTEXT, IN p_impuestos LONGTEXT, IN p_descuentos LONGTEXT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS a23_productos;
    CREATE TEMPORARY TABLE a23_productos AS
    SELECT j.*,
           CASE WHEN IFNULL(TRIM(j.codigo_producto), '') = '' THEN 'Falta el código del producto.'
                WHEN IFNULL(TRIM(j.nom_producto), '') = '' THEN 'Falta el nombre del producto.'
                WHEN NOT EXISTS (SELECT 1 FROM localizaciones l WHERE l.id_cliente_ws = p_id_cliente_ws
                                    AND l.nom_localizacion = j.nom_localizacion)
                     THEN CONCAT('La localización ', IFNULL(j.nom_localizacion, ''), ' no existe en el servidor.')
                WHEN IFNULL(j.precio_venta, 0) < 0 THEN 'El precio no puede ser negativo.'
                ELSE '' END AS error
      FROM JSON_TABLE(IFNULL(p_productos, '[]'), '$[*]' COLUMNS (
               codigo_producto VARCHAR(50) PATH '$.codigo_producto', nom_producto VARCHAR(300) PATH '$.nom_producto',
               id_tipo_codigo VARCHAR(5) PATH '$.id_tipo_codigo', cod_proveedor VARCHAR(50) PATH '$.cod_proveedor',
               tipo_producto VARCHAR(20) PATH '$.tipo_producto', codigo_categoria VARCHAR(50) PATH '$.codigoCategorias',
               nom_localizacion VARCHAR(100) PATH '$.nom_localizacion', id_unidad_medida INT PATH '$.id_unidad_medida',
               unidad_pv VARCHAR(10) PATH '$.unidadPV', tamano VARCHAR(50) PATH '$.tamano',
               existencia_actual DECIMAL(18,3) PATH '$.existencia_actual', existencia_min DECIMAL(18,3) PATH '$.existencia_min',
               unidades_reponer DECIMAL(18,3) PATH '$.unidades_reponer', precio_compra DECIMAL(18,5) PATH '$.precio_compra',
               utilidad_porcentual DECIMAL(9,3) PATH '$.utilidad_porcentual', precio_venta DECIMAL(18,5) PATH '$.precio_venta',
               precio_venta2 DECIMAL(18,5) PATH '$.precio_venta2', precio_venta3 DECIMAL(18,5) PATH '$.precio_venta3',
               actualizar VARCHAR(5) PATH '$.actualizar_precioconcompra', observaciones VARCHAR(1000) PATH '$.Observaciones',
               activo VARCHAR(5) PATH '$.Activo', compuesto VARCHAR(5) PATH '$.Compuesto',
               codigo_cabys VARCHAR(20) PATH '$.codigo_cabys')) j;

    INSERT INTO productos_pv (id_cliente_ws, codigo_producto, nom_localizacion, nom_producto, id_tipo_producto, cod_proveedor,
                              cod_tipo_producto, codigo_categoria, id_unidadmedida, id_unidadmedidapv, tamano,
                              existencia_actual, existencia_min, unidades_reponer, precio_compra, utilidad_porcentual,
                              precio_venta, precio_venta2, precio_venta3, actualizar_precioconcompra, codigo_cabys,
                              observaciones, activo, compuesto, usuario, fecha)
    SELECT p_id_cliente_ws, TRIM(t.codigo_producto), t.nom_localizacion, t.nom_producto, IFNULL(t.id_tipo_codigo, ''),
           IFNULL(t.cod_proveedor, ''), IFNULL(t.tipo_producto, ''), IFNULL(t.codigo_categoria, ''),
           IFNULL(t.id_unidad_medida, 0), IFNULL(NULLIF(t.unidad_pv, ''), 'Unid'), IFNULL(t.tamano, ''),
           IFNULL(t.existencia_actual, 0), IFNULL(t.existencia_min, 0), IFNULL(t.unidades_reponer, 0),
           IFNULL(t.precio_compra, 0), IFNULL(t.utilidad_porcentual, 0), IFNULL(t.precio_venta, 0),
           IFNULL(t.precio_venta2, 0), IFNULL(t.precio_venta3, 0),
           a23_si_no('productos_pv', 'actualizar_precioconcompra', t.actualizar), IFNULL(t.codigo_cabys, ''),
           IFNULL(t.observaciones, ''), a23_si_no('productos_pv', 'activo', t.activo),
           a23_si_no('productos_pv', 'compuesto', t.compuesto), IFNULL(p_usuario, ''), NOW()
      FROM a23_productos t
     WHERE t.error = ''
    ON DUPLICATE KEY UPDATE
        nom_producto = VALUES(nom_producto), id_tipo_producto = VALUES(id_tipo_producto), cod_proveedor = VALUES(cod_proveedor),
        cod_tipo_producto = VALUES(cod_tipo_producto), codigo_categoria = VALUES(codigo_categoria),
        id_unidadmedida = VALUES(id_unidadmedida), id_unidadmedidapv = VALUES(id_unidadmedidapv), tamano = VALUES(tamano),
        existencia_min = VALUES(existencia_min), unidades_reponer = VALUES(unidades_reponer),
        precio_compra = VALUES(precio_compra), utilidad_porcentual = VALUES(utilidad_porcentual),
        precio_venta = VALUES(precio_venta), precio_venta2 = VALUES(precio_venta2), precio_venta3 = VALUES(precio_venta3),
        actualizar_precioconcompra = VALUES(actualizar_precioconcompra),
        codigo_cabys = IF(VALUES(codigo_cabys) = '', productos_pv.codigo_cabys, VALUES(codigo_cabys)),
        observaciones = VALUES(observaciones), activo = VALUES(activo), compuesto = VALUES(compuesto),
        usuario = VALUES(usuario), fecha = NOW();

    INSERT INTO productos_pv_impuestos (id_cliente_ws, codigo_producto, id_impuesto, codigo_tarifa_iva, activo)
    SELECT p_id_cliente_ws, j.codigo_producto, j.id_impuesto, IFNULL(j.codigo_tarifa, ''),
           a23_si_no('productos_pv_impuestos', 'activo', j.activo)
      FROM JSON_TABLE(IFNULL(p_impuestos, '[]'), '$[*]' COLUMNS (
               codigo_producto VARCHAR(50) PATH '$.codigo_producto', id_impuesto VARCHAR(2) PATH '$.id_impuesto',
               codigo_tarifa VARCHAR(2) PATH '$.CodigoTarifa', activo VARCHAR(5) PATH '$.Activo')) j
     WHERE EXISTS (SELECT 1 FROM productos_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = j.codigo_producto)
    ON DUPLICATE KEY UPDATE codigo_tarifa_iva = VALUES(codigo_tarifa_iva), activo = VALUES(activo);

    INSERT INTO productos_pv_descuentos (id_cliente_ws, codigo_producto, id_descuento, tarifa_descuento, activo)
    SELECT p_id_cliente_ws, j.codigo_producto, LEFT(j.id_descuento, 10), IFNULL(j.tarifa, 0),
           a23_si_no('productos_pv_descuentos', 'activo', j.activo)
      FROM JSON_TABLE(IFNULL(p_descuentos, '[]'), '$[*]' COLUMNS (
               codigo_producto VARCHAR(50) PATH '$.codigo_producto', id_descuento VARCHAR(100) PATH '$.id_descuento',
               tarifa DECIMAL(9,3) PATH '$.tarifadescuento', activo VARCHAR(5) PATH '$.Activo')) j
     WHERE EXISTS (SELECT 1 FROM productos_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = j.codigo_producto)
    ON DUPLICATE KEY UPDATE tarifa_descuento = VALUES(tarifa_descuento), activo = VALUES(activo);

    SELECT t.codigo_producto AS `CODIGO PRODUCTO`, t.nom_localizacion AS `LOCALIZACION`,
           IF(t.error = '', 'Producto sincronizado.', t.error) AS `MENSAJE`, IF(t.error = '', '0', '1') AS `ERRONEA`
      FROM a23_productos t;
    DROP TEMPORARY TABLE IF EXISTS a23_productos;
END $$

-- One invoice sold offline with its lines and payments: it becomes a saved invoice of the server
-- (GUARDADA, with the server's own number) whose products leave the server's stock. An invoice
-- already received answers as accepted without being written again.
DROP PROCEDURE IF EXISTS SincronizarFacturasRemoto $$
CREATE PROCEDURE SincronizarFacturasRemoto(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100),
    IN p_facturas LONGTEXT, IN p_detalles LONGTEXT, IN p_pagos_principal LONGTEXT, IN p_historico_pagos LONGTEXT,
    IN p_cambio_precio_sin_impuesto VARCHAR(5))
proc: BEGIN
    DECLARE v_local INT;
    DECLARE v_sucursal VARCHAR(5);
    DECLARE v_terminal VARCHAR(10);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_nuevo INT;
    DECLARE v_lineas INT;
    DECLARE v_error VARCHAR(300) DEFAULT '';

    SELECT j.id_facturaPV, j.sucursal, j.nro_terminal, j.nom_localizacion INTO v_local, v_sucursal, v_terminal, v_localizacion
      FROM JSON_TABLE(IFNULL(p_facturas, '[]'), '$[0]' COLUMNS (
               id_facturaPV INT PATH '$.id_facturaPV', sucursal VARCHAR(5) PATH '$.sucursal',
               nro_terminal VARCHAR(10) PATH '$.nro_terminal', nom_localizacion VARCHAR(100) PATH '$.nom_localizacion')) j;

    SELECT COUNT(*) INTO v_lineas
      FROM JSON_TABLE(IFNULL(p_detalles, '[]'), '$[*]' COLUMNS (codigo_producto VARCHAR(50) PATH '$.codigo_producto')) j
     WHERE j.codigo_producto IS NOT NULL;

    SET v_error = CASE WHEN v_local IS NULL THEN 'No llegó la factura.'
                       WHEN v_lineas = 0 THEN 'La factura no tiene líneas.'
                       WHEN NOT EXISTS (SELECT 1 FROM localizaciones l WHERE l.id_cliente_ws = p_id_cliente_ws
                                           AND l.nom_localizacion = v_localizacion)
                            THEN CONCAT('La localización ', IFNULL(v_localizacion, ''), ' no existe en el servidor.')
                       ELSE '' END;

    IF v_error = '' AND EXISTS (SELECT 1 FROM facturas_sincronizadas s
                                 WHERE s.id_cliente_ws = p_id_cliente_ws AND s.sucursal = v_sucursal
                                   AND s.nro_terminal = v_terminal AND s.nom_localizacion = v_localizacion
                                   AND s.id_factura_local = v_local) THEN
        SELECT v_local AS `N° FACTURA`, v_sucursal AS `SUCURSAL`, v_terminal AS `N° TERMINAL`, v_localizacion AS `LOCALIZACION`,
               CONCAT('La factura ya estaba sincronizada como la ', s.id_facturaPV, '.') AS `MENSAJE`, '0' AS `ERRONEA`
          FROM facturas_sincronizadas s
         WHERE s.id_cliente_ws = p_id_cliente_ws AND s.sucursal = v_sucursal AND s.nro_terminal = v_terminal
           AND s.nom_localizacion = v_localizacion AND s.id_factura_local = v_local;
        LEAVE proc;
    END IF;

    IF v_error <> '' THEN
        SELECT IFNULL(v_local, 0) AS `N° FACTURA`, IFNULL(v_sucursal, '') AS `SUCURSAL`, IFNULL(v_terminal, '') AS `N° TERMINAL`,
               IFNULL(v_localizacion, '') AS `LOCALIZACION`, v_error AS `MENSAJE`, '1' AS `ERRONEA`;
        LEAVE proc;
    END IF;

    INSERT INTO facturas_pv (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, consecutivoMH, id_tipo_identificacion,
                             identificacion_cliente, cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda,
                             tipo_cambio, observaciones, codigo_afiliado, codigo_actividad, correos, estado, usuario,
                             fecha_creacion, fecha_emision)
    SELECT p_id_cliente_ws, j.sucursal, j.nro_terminal, j.nom_localizacion, IFNULL(NULLIF(j.consecutivoMH, ''), '0'),
           IFNULL(j.id_tipo_identificacion, ''), IFNULL(j.identificacion_cliente, ''), IFNULL(j.cliente, ''),
           IFNULL(NULLIF(j.id_condicion_venta, ''), '01'), IFNULL(j.plazo_credito, 0), IFNULL(NULLIF(j.id_medio_pago, ''), '01'),
           IFNULL(NULLIF(j.id_moneda, ''), 'CRC'), IF(IFNULL(j.tipo_cambio, 0) = 0, 1, j.tipo_cambio),
           IFNULL(j.observaciones, ''), NULLIF(j.codigo_afiliado, ''), IFNULL(j.codigo_actividad, ''),
           IFNULL(j.correos, ''), 'GUARDADA', IFNULL(NULLIF(j.usuario, ''), IFNULL(p_usuario, '')),
           IFNULL(j.fechacreacion, NOW()), IFNULL(j.fechacreacion, NOW())
      FROM JSON_TABLE(p_facturas, '$[0]' COLUMNS (
               sucursal VARCHAR(5) PATH '$.sucursal', nro_terminal VARCHAR(10) PATH '$.nro_terminal',
               nom_localizacion VARCHAR(100) PATH '$.nom_localizacion', consecutivoMH VARCHAR(60) PATH '$.consecutivoMH',
               id_tipo_identificacion VARCHAR(2) PATH '$.id_tipo_identificacion',
               identificacion_cliente VARCHAR(20) PATH '$.identificacion_cliente', cliente VARCHAR(300) PATH '$.cliente',
               id_condicion_venta VARCHAR(2) PATH '$.id_condicion_venta', plazo_credito INT PATH '$.plazo_credito',
               id_medio_pago VARCHAR(2) PATH '$.id_medio_pago', id_moneda VARCHAR(5) PATH '$.id_moneda',
               tipo_cambio DECIMAL(18,5) PATH '$.tipo_cambio', observaciones VARCHAR(1000) PATH '$.observaciones',
               codigo_afiliado VARCHAR(50) PATH '$.codigo_afiliado', codigo_actividad VARCHAR(10) PATH '$.codigo_actividad',
               correos VARCHAR(1000) PATH '$.correos_enviar_documento', usuario VARCHAR(50) PATH '$.Usuario',
               fechacreacion DATETIME PATH '$.fechacreacion')) j;
    SET v_nuevo = LAST_INSERT_ID();

    INSERT INTO detalle_facturas_pv (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto, nom_localizacion,
                                     unidad, codigo_cabys, cantidad, precio_unitario, precio_ingresado, descuento_producto,
                                     descuento_factura, codigo_tarifa_iva, tarifa_impuesto, exento, exonerado, exoneracion_tipo,
                                     exoneracion_autorizacion, exoneracion_institucion, exoneracion_porcentaje, exoneracion_fecha,
                                     monto_total, monto_descuento, subtotal, monto_impuesto, monto_exonerado, monto_total_linea,
                                     usuario, fecha)
    SELECT p_id_cliente_ws, v_nuevo, j.linea, j.codigo_producto, j.descripcion_producto, j.nom_localizacion,
           IFNULL((SELECT NULLIF(p.id_unidadmedidapv, '') FROM productos_pv p WHERE p.id_cliente_ws = p_id_cliente_ws
                     AND p.codigo_producto = j.codigo_producto AND p.nom_localizacion = j.nom_localizacion), 'Unid'),
           IFNULL(j.codigo_cabys, ''), j.cantidad, j.precio_unitario, IFNULL(j.precio_ingresado, 0),
           IFNULL(j.porcentaje_descuento, 0) - IFNULL(j.descuento_factura, 0), IFNULL(j.descuento_factura, 0),
           IFNULL((SELECT i.codigo_tarifa_iva FROM productos_pv_impuestos i WHERE i.id_cliente_ws = p_id_cliente_ws
                     AND i.codigo_producto = j.codigo_producto AND i.id_impuesto = '01'), ''),
           IFNULL(j.porcentaje_impuesto, 0),
           IF(IFNULL(j.isexonerado, '0') = '1' AND IFNULL(j.exoneracion_activo, 0) = 0, '1', '0'),
           IF(IFNULL(j.isexonerado, '0') = '1' AND IFNULL(j.exoneracion_activo, 0) = 1, 1, 0),
           IFNULL(j.exoneracion_tipo, ''), IFNULL(j.exoneracion_autorizacion, ''), IFNULL(j.exoneracion_institucion, ''),
           IFNULL(j.exoneracion_porcentaje, 0), IFNULL(j.exoneracion_fecha, ''),
           j.monto_total, IFNULL(j.monto_descuento, 0), j.subtotal, IFNULL(j.monto_impuesto, 0), 0, j.monto_total_linea,
           IFNULL(p_usuario, ''), NOW()
      FROM JSON_TABLE(p_detalles, '$[*]' COLUMNS (
               linea INT PATH '$.linea', codigo_producto VARCHAR(50) PATH '$.codigo_producto',
               descripcion_producto VARCHAR(300) PATH '$.descripcion_producto', nom_localizacion VARCHAR(100) PATH '$.nom_localizacion',
               codigo_cabys VARCHAR(20) PATH '$.codigo_cabys', cantidad DECIMAL(18,3) PATH '$.cantidad',
               precio_unitario DECIMAL(18,5) PATH '$.precio_unitario', precio_ingresado DECIMAL(18,5) PATH '$.precio_ingresado',
               porcentaje_descuento DECIMAL(9,3) PATH '$.porcentaje_descuento', descuento_factura DECIMAL(9,3) PATH '$.descuento_factura',
               porcentaje_impuesto DECIMAL(9,3) PATH '$.porcentaje_impuesto', isexonerado VARCHAR(1) PATH '$.isexonerado',
               exoneracion_activo INT PATH '$.exoneracion_impuesto_activo', exoneracion_tipo VARCHAR(2) PATH '$.codigo_tipo_exoneracion',
               exoneracion_autorizacion VARCHAR(100) PATH '$.codigo_autorizacion_exoneracion',
               exoneracion_institucion VARCHAR(300) PATH '$.nombre_institucion_exoneracion',
               exoneracion_porcentaje INT PATH '$.porcentaje_exoneracion', exoneracion_fecha VARCHAR(30) PATH '$.fecha_emision_exoneracion',
               monto_total DECIMAL(18,5) PATH '$.monto_total', monto_descuento DECIMAL(18,5) PATH '$.monto_descuento',
               subtotal DECIMAL(18,5) PATH '$.subtotal', monto_impuesto DECIMAL(18,5) PATH '$.monto_impuesto',
               monto_total_linea DECIMAL(18,5) PATH '$.monto_total_linea')) j
     WHERE j.codigo_producto IS NOT NULL;

    -- The products sold leave the server's stock.
    UPDATE productos_pv p
      JOIN (SELECT d.codigo_producto, d.nom_localizacion, SUM(d.cantidad) AS cantidad
              FROM detalle_facturas_pv d
             WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = v_nuevo
             GROUP BY d.codigo_producto, d.nom_localizacion) x
        ON x.codigo_producto = p.codigo_producto AND x.nom_localizacion = p.nom_localizacion
       SET p.existencia_actual = p.existencia_actual - x.cantidad
     WHERE p.id_cliente_ws = p_id_cliente_ws;

    -- The payments (and reversals), each with what was left pending after it.
    INSERT INTO pagos_facturas_pv (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                   observaciones, sucursal, nro_terminal, nom_localizacion, reversado, usuario, fecha)
    SELECT p_id_cliente_ws, v_nuevo, IFNULL(j.nom_formaPago, ''), j.monto,
           GREATEST(ROUND(a07_total_factura(p_id_cliente_ws, v_nuevo), 2)
                    - SUM(j.monto) OVER (ORDER BY j.id_pago ROWS UNBOUNDED PRECEDING), 0),
           IFNULL(NULLIF(j.id_moneda, ''), 'CRC'), IF(IFNULL(j.tipo_cambio, 0) = 0, 1, j.tipo_cambio),
           IFNULL(j.observaciones, ''), v_sucursal, v_terminal, v_localizacion, IFNULL(j.reversado, 0),
           IFNULL(NULLIF(j.usuario, ''), IFNULL(p_usuario, '')), IFNULL(j.fecha, NOW())
      FROM JSON_TABLE(IFNULL(p_historico_pagos, '[]'), '$[*]' COLUMNS (
               id_pago INT PATH '$.id_pago', nom_formaPago VARCHAR(100) PATH '$.nom_formaPago', monto DECIMAL(18,5) PATH '$.monto',
               id_moneda VARCHAR(5) PATH '$.id_moneda', tipo_cambio DECIMAL(18,5) PATH '$.tipo_cambio',
               observaciones VARCHAR(500) PATH '$.observaciones', reversado INT PATH '$.reversado',
               usuario VARCHAR(50) PATH '$.Usuario', fecha DATETIME PATH '$.fecha')) j
     WHERE j.monto IS NOT NULL
     ORDER BY j.id_pago;

    INSERT INTO facturas_sincronizadas (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, id_factura_local, id_facturaPV,
                                        usuario, fecha)
    VALUES (p_id_cliente_ws, v_sucursal, v_terminal, v_localizacion, v_local, v_nuevo, IFNULL(p_usuario, ''), NOW());

    SELECT v_local AS `N° FACTURA`, v_sucursal AS `SUCURSAL`, v_terminal AS `N° TERMINAL`, v_localizacion AS `LOCALIZACION`,
           CONCAT('Factura sincronizada como la ', v_nuevo, '.') AS `MENSAJE`, '0' AS `ERRONEA`;
END $$

DELIMITER ;
