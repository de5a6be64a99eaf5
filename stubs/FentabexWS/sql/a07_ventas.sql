-- Stand-in for the remote service FentabexToolsService, area A07 (sales invoice): the invoice being
-- built and its lines, its totals, its payments and their reversal, the customer and product
-- searches of the invoice, the credit check, the sales history and the open (pending) invoices,
-- and what the real server does towards third parties for an invoice: the electronic document to
-- the tax authority (key, consecutive number, XML, the authority's answer), the exemption registry
-- of the tax authority, the e-mails and the PayPal payment links. The stand-in keeps all of these
-- in its own tables and answers from them; it reaches no outside host. Idempotent.
USE fentabexws;

-- ---------------------------------------------------------------------------------------------
-- Products (area A03, which has no file yet); CREATE TABLE IF NOT EXISTS leaves a definition
-- loaded earlier in place. A product lives per location (its stock is per location); activo is
-- '1' or 'S' for an active product. Its VAT is its row in productos_pv_impuestos (rate code of
-- tarifas_iva) or else its porcentaje_impuesto.
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS productos_pv (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    nom_localizacion VARCHAR(100) NOT NULL,
    nom_producto VARCHAR(300) NOT NULL,
    id_tipo_producto VARCHAR(5) NOT NULL DEFAULT '',
    cod_proveedor VARCHAR(50) NOT NULL DEFAULT '',
    cod_tipo_producto VARCHAR(20) NOT NULL DEFAULT '',
    codigo_categoria VARCHAR(50) NOT NULL DEFAULT '',
    id_unidadmedida INT NOT NULL DEFAULT 0,
    id_unidadmedidapv VARCHAR(20) NOT NULL DEFAULT 'Unid',
    tamano VARCHAR(50) NOT NULL DEFAULT '',
    existencia_actual DECIMAL(18,3) NOT NULL DEFAULT 0,
    existencia_min DECIMAL(18,3) NOT NULL DEFAULT 0,
    unidades_reponer DECIMAL(18,3) NOT NULL DEFAULT 0,
    precio_compra DECIMAL(18,5) NOT NULL DEFAULT 0,
    utilidad_porcentual DECIMAL(9,3) NOT NULL DEFAULT 0,
    precio_venta DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta2 DECIMAL(18,5) NOT NULL DEFAULT 0,
    precio_venta3 DECIMAL(18,5) NOT NULL DEFAULT 0,
    actualizar_precioconcompra VARCHAR(1) NOT NULL DEFAULT 'N',
    codigo_cabys VARCHAR(20) NOT NULL DEFAULT '',
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    activo VARCHAR(5) NOT NULL DEFAULT '1',
    compuesto VARCHAR(5) NOT NULL DEFAULT '0',
    -- The VAT rate when the product has no row in productos_pv_impuestos (13 is the general rate).
    porcentaje_impuesto DECIMAL(5,2) NOT NULL DEFAULT 13,
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, codigo_producto, nom_localizacion)
);
-- Other files define productos_pv too (the first loaded wins); the columns this file reads exist
-- whichever did.
ALTER TABLE productos_pv ADD COLUMN IF NOT EXISTS codigo_cabys VARCHAR(20) NOT NULL DEFAULT '';
ALTER TABLE productos_pv ADD COLUMN IF NOT EXISTS porcentaje_impuesto DECIMAL(5,2) NOT NULL DEFAULT 13;

-- The VAT rates of the tax authority (CodigoTarifa of the electronic documents).
CREATE TABLE IF NOT EXISTS tarifas_iva (
    codigo_tarifa_iva VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(100) NOT NULL,
    porcentaje DECIMAL(9,3) NOT NULL
);
INSERT IGNORE INTO tarifas_iva VALUES
    ('01', 'Tarifa 0% (Exento)', 0), ('02', 'Tarifa reducida 1%', 1), ('03', 'Tarifa reducida 2%', 2),
    ('04', 'Tarifa reducida 4%', 4), ('05', 'Transitorio 0%', 0), ('06', 'Transitorio 4%', 4),
    ('07', 'Transitorio 8%', 8), ('08', 'Tarifa general 13%', 13);

-- The taxes of a product (id_impuesto 01 = IVA, with its rate code) and its own discount.
CREATE TABLE IF NOT EXISTS productos_pv_impuestos (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    id_impuesto VARCHAR(2) NOT NULL,
    codigo_tarifa_iva VARCHAR(2) NOT NULL,
    activo VARCHAR(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_impuesto)
);

CREATE TABLE IF NOT EXISTS productos_pv_descuentos (
    id_cliente_ws INT NOT NULL,
    codigo_producto VARCHAR(50) NOT NULL,
    id_descuento VARCHAR(10) NOT NULL,
    tarifa_descuento DECIMAL(9,3) NOT NULL DEFAULT 0,
    activo VARCHAR(1) NOT NULL DEFAULT 'S',
    PRIMARY KEY (id_cliente_ws, codigo_producto, id_descuento)
);

-- ---------------------------------------------------------------------------------------------
-- Invoices. An invoice is opened empty (estado TEMPORAL) when the sale screen opens, gets its
-- lines, and is saved (GUARDADA) when the cashier emits it; its payments then bring what is
-- pending down to 0. consecutivoMH holds the tax authority's key once the document is sent ('0'
-- before). Amounts of a line are kept as computed when the line was written.
-- ---------------------------------------------------------------------------------------------

CREATE TABLE IF NOT EXISTS facturas_pv (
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
    plazo_credito INT NOT NULL DEFAULT 0,
    id_medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    codigo_afiliado VARCHAR(50) NULL,
    codigo_actividad VARCHAR(10) NOT NULL DEFAULT '',
    correos VARCHAR(1000) NOT NULL DEFAULT '',
    estado VARCHAR(20) NOT NULL DEFAULT 'TEMPORAL',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha_creacion DATETIME NOT NULL,
    fecha_emision DATETIME NULL,
    fecha_modifica DATETIME NULL,
    KEY ix_facturas_pv_cliente (id_cliente_ws, estado, fecha_emision)
);

CREATE TABLE IF NOT EXISTS detalle_facturas_pv (
    id_cliente_ws INT NOT NULL,
    id_facturaPV INT NOT NULL,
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
    PRIMARY KEY (id_cliente_ws, id_facturaPV, linea)
);

-- Payments (and instalments) of an invoice. monto is what was applied to the invoice (the change
-- already taken off); monto_pendiente what was left after it. A reversal is a row of the negative
-- amount pointing at the payment it reverses (id_pago_reversado), which is marked reversado = 1.
CREATE TABLE IF NOT EXISTS pagos_facturas_pv (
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
    KEY ix_pagos_factura (id_cliente_ws, id_facturaPV)
);

-- The last consecutive number of each document type per company, branch and terminal.
CREATE TABLE IF NOT EXISTS consecutivos_hacienda (
    id_cliente_ws INT NOT NULL,
    tipo_documento VARCHAR(2) NOT NULL,
    sucursal VARCHAR(3) NOT NULL,
    nro_terminal VARCHAR(5) NOT NULL,
    ultimo BIGINT NOT NULL DEFAULT 0,
    PRIMARY KEY (id_cliente_ws, tipo_documento, sucursal, nro_terminal)
);

-- The tax authority's exemption registry (what its exemption query answers): the authorisation
-- number given to a taxpayer, its type, the institution, the percentage and its validity.
CREATE TABLE IF NOT EXISTS exoneraciones_hacienda (
    numero_documento VARCHAR(100) PRIMARY KEY,
    identificacion VARCHAR(20) NOT NULL,
    tipo_documento VARCHAR(2) NOT NULL,
    nombre_institucion VARCHAR(300) NOT NULL,
    porcentaje_exoneracion INT NOT NULL,
    fecha_emision DATETIME NOT NULL,
    fecha_vencimiento DATETIME NOT NULL
);

-- The tax authority's catalogue of exemption document types (TipoDocumento of Exoneracion).
CREATE TABLE IF NOT EXISTS tipos_exoneraciones (
    codigo VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(200) NOT NULL
);
INSERT IGNORE INTO tipos_exoneraciones VALUES
    ('01', 'Compras autorizadas'), ('02', 'Ventas exentas a diplomáticos'),
    ('03', 'Autorizado por Ley especial'), ('04', 'Exenciones Dirección General de Hacienda'),
    ('05', 'Transitorio V'), ('06', 'Transitorio IX'), ('07', 'Transitorio XVII'), ('99', 'Otros');

-- The tax authority's catalogues of sale conditions (CondicionVenta) and payment means (MedioPago)
-- that an invoice carries (area A01 lists them in the combos; no other file defines them yet).
CREATE TABLE IF NOT EXISTS condiciones_venta (
    id_condicion_venta VARCHAR(2) PRIMARY KEY,
    condicion_venta VARCHAR(100) NOT NULL,
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO condiciones_venta (id_condicion_venta, condicion_venta) VALUES
    ('01', 'Contado'), ('02', 'Crédito'), ('03', 'Consignación'), ('04', 'Apartado'),
    ('05', 'Arrendamiento con opción de compra'), ('06', 'Arrendamiento en función financiera'),
    ('07', 'Cobro a favor de un tercero'), ('08', 'Servicios prestados al Estado a crédito'),
    ('09', 'Pago del servicio prestado al Estado'), ('99', 'Otros');

CREATE TABLE IF NOT EXISTS medios_pago (
    id_medio_pago VARCHAR(2) PRIMARY KEY,
    medio_pago VARCHAR(100) NOT NULL,
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO medios_pago (id_medio_pago, medio_pago) VALUES
    ('01', 'Efectivo'), ('02', 'Tarjeta'), ('03', 'Cheque'), ('04', 'Transferencia - depósito bancario'),
    ('05', 'Recaudado por terceros'), ('99', 'Otros');

-- Currencies, and the payment accounts of a company (area A04's screen writes them: Efectivo,
-- Tarjeta, ...; each belongs to a payment means of the tax authority).
CREATE TABLE IF NOT EXISTS monedas (
    id_moneda VARCHAR(5) PRIMARY KEY,
    nombre_moneda VARCHAR(100) NOT NULL,
    simbolo VARCHAR(5) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1
);
INSERT IGNORE INTO monedas (id_moneda, nombre_moneda, simbolo) VALUES
    ('CRC', 'Colón costarricense', '₡'), ('USD', 'Dólar estadounidense', '$'), ('EUR', 'Euro', '€');

CREATE TABLE IF NOT EXISTS cuentas_formas_pago (
    id_cliente_ws INT NOT NULL,
    nom_formaPago VARCHAR(100) NOT NULL,
    observaciones VARCHAR(500) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1,
    medio_pago VARCHAR(2) NOT NULL DEFAULT '01',
    usuario VARCHAR(50) NOT NULL DEFAULT '',
    fecha DATETIME NULL,
    PRIMARY KEY (id_cliente_ws, nom_formaPago)
);

-- The payment types of the payment screen: one payment, or several forms of payment at once.
CREATE TABLE IF NOT EXISTS tipos_pago (
    codigo VARCHAR(2) PRIMARY KEY,
    descripcion VARCHAR(100) NOT NULL
);
INSERT IGNORE INTO tipos_pago VALUES ('0', 'Pago único'), ('1', 'Pago múltiple');

-- PayPal payment links the real server would create with PayPal, and the payments PayPal reports
-- on them (ProcesarPagoPaypal is PayPal's notice). The link points at no outside host.
CREATE TABLE IF NOT EXISTS links_pago (
    id_link INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_factura INT NOT NULL,
    moneda VARCHAR(5) NOT NULL,
    monto DECIMAL(18,5) NOT NULL,
    plataforma VARCHAR(20) NOT NULL,
    metodo_pago VARCHAR(20) NOT NULL,
    cedula_cliente VARCHAR(20) NOT NULL DEFAULT '',
    correo_comercio VARCHAR(200) NOT NULL DEFAULT '',
    datos_adicionales VARCHAR(1000) NOT NULL DEFAULT '',
    url VARCHAR(500) NOT NULL DEFAULT '',
    estado VARCHAR(20) NOT NULL DEFAULT 'PENDIENTE',
    id_externo VARCHAR(100) NOT NULL DEFAULT '',
    monto_pagado DECIMAL(18,5) NULL,
    fecha DATETIME NOT NULL,
    fecha_pago DATETIME NULL
);

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers (not operations).
-- ---------------------------------------------------------------------------------------------

-- What is still to pay on an invoice: its total less every payment (reversals are negative rows),
-- less its credit notes and plus its debit notes.
DROP FUNCTION IF EXISTS a07_total_factura $$
CREATE FUNCTION a07_total_factura(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(d.monto_total_linea) FROM detalle_facturas_pv d
                    WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV), 0);
END $$

DROP FUNCTION IF EXISTS a07_pagado_factura $$
CREATE FUNCTION a07_pagado_factura(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(p.monto) FROM pagos_facturas_pv p
                    WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV), 0);
END $$

-- The customer's saved credit notes (NC) on the invoice lower what is owed, its debit notes (ND)
-- raise it (a13_nc_nd_clientes.sql; until those tables exist there are none): their total, or
-- how many there are.
DROP FUNCTION IF EXISTS a07_notas_factura $$
CREATE FUNCTION a07_notas_factura(p_id_cliente_ws INT, p_id_facturaPV INT, p_tipo VARCHAR(2), p_contar TINYINT) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    DECLARE v_total DECIMAL(18,5) DEFAULT 0;
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S02' SET v_total = 0;
    SELECT IF(p_contar = 1, COUNT(DISTINCT n.id_nota), IFNULL(SUM(d.monto_total_linea), 0)) INTO v_total
      FROM notas_clientes n
      LEFT JOIN detalle_notas_clientes d ON d.id_cliente_ws = n.id_cliente_ws AND d.tipo_nota = n.tipo_nota AND d.id_nota = n.id_nota
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.id_facturaPV = p_id_facturaPV AND n.tipo_nota = p_tipo AND n.estado = 'GUARDADA';
    RETURN v_total;
END $$

DROP FUNCTION IF EXISTS a07_pendiente_factura $$
CREATE FUNCTION a07_pendiente_factura(p_id_cliente_ws INT, p_id_facturaPV INT) RETURNS DECIMAL(18,2)
    READS SQL DATA
BEGIN
    RETURN GREATEST(ROUND(a07_total_factura(p_id_cliente_ws, p_id_facturaPV), 2)
                    + ROUND(a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'ND', 0), 2)
                    - ROUND(a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'NC', 0), 2)
                    - ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2), 0);
END $$

-- The credit a customer is using: what is pending on its saved invoices that were issued on
-- credit or have received a payment (an invoice emitted but not yet paid at the register is not
-- credit).
DROP FUNCTION IF EXISTS a07_credito_utilizado $$
CREATE FUNCTION a07_credito_utilizado(p_id_cliente_ws INT, p_identificacion VARCHAR(20)) RETURNS DECIMAL(18,5)
    READS SQL DATA
BEGIN
    RETURN IFNULL((SELECT SUM(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV))
                     FROM facturas_pv f
                    WHERE f.id_cliente_ws = p_id_cliente_ws AND f.identificacion_cliente = p_identificacion
                      AND f.estado = 'GUARDADA'
                      AND EXISTS (SELECT 1 FROM pagos_facturas_pv p
                                   WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV)), 0);
END $$

-- Moves the stock of a product at a location (negative = out). A composite product moves its
-- components instead (A03's a03_mover_existencia_compuesto).
DROP PROCEDURE IF EXISTS a07_mover_existencia $$
CREATE PROCEDURE a07_mover_existencia(IN p_id_cliente_ws INT, IN p_codigo VARCHAR(50), IN p_localizacion VARCHAR(100),
    IN p_cantidad DECIMAL(18,3))
BEGIN
    IF EXISTS (SELECT 1 FROM productos_pv WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo
                AND nom_localizacion = p_localizacion AND compuesto IN ('1', 'S')) THEN
        CALL a03_mover_existencia_compuesto(p_id_cliente_ws, p_codigo, p_localizacion, p_cantidad);
    ELSE
        UPDATE productos_pv SET existencia_actual = existencia_actual + p_cantidad
         WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo AND nom_localizacion = p_localizacion;
    END IF;
END $$

-- Amounts of one line from its quantity, unit price (without tax), discount % and tax %.
-- Exempt lines (p_exento = '1') carry no tax; an exemption takes its percentage points off the
-- rate.
DROP PROCEDURE IF EXISTS a07_calcular_linea $$
CREATE PROCEDURE a07_calcular_linea(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_linea INT)
BEGIN
    UPDATE detalle_facturas_pv d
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
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV AND d.linea = p_linea;
    UPDATE detalle_facturas_pv d SET d.monto_total_linea = d.subtotal + d.monto_impuesto
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV AND d.linea = p_linea;
END $$

-- The issuer (the company) as the documents, the ticket and the mails carry it, from the company
-- account and its own contacts (es_cliente_fentabex = 'S') and settings, into the temporary table
-- a07_emisor.
DROP PROCEDURE IF EXISTS a07_cargar_emisor $$
CREATE PROCEDURE a07_cargar_emisor(IN p_id_cliente_ws INT)
BEGIN
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
    CREATE TEMPORARY TABLE a07_emisor (
        id_cliente_ws INT, nombre_comercial_cliente VARCHAR(300), nombre_cliente VARCHAR(300), id_tipo_identificacion VARCHAR(2),
        identificacion_cliente VARCHAR(30), telefono VARCHAR(30), id_pais VARCHAR(5), correo VARCHAR(200),
        id_provincia VARCHAR(1), nombre_provincia VARCHAR(100), id_canton VARCHAR(2), nombre_canton VARCHAR(100),
        id_distrito VARCHAR(2), nombre_distrito VARCHAR(100), id_barrio VARCHAR(2), sennas VARCHAR(500),
        codigo_actividad VARCHAR(10), regimen VARCHAR(30));
    INSERT INTO a07_emisor
    SELECT c.id_cliente_ws,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf WHERE cf.id_cliente_ws = c.id_cliente_ws
                    AND cf.atributo = 'NombreComercial' AND cf.valor <> ''), c.nombre),
           c.nombre, IF(LENGTH(c.identificacion) = 9, '01', '02'), c.identificacion,
           IFNULL((SELECT CAST(t.telefono AS CHAR) FROM clientes_telefonos t WHERE t.id_cliente_ws = c.id_cliente_ws
                    AND t.es_cliente_fentabex = 'S' ORDER BY t.ind_principal DESC LIMIT 1), c.telefono),
           IFNULL((SELECT t.id_pais FROM clientes_telefonos t WHERE t.id_cliente_ws = c.id_cliente_ws
                    AND t.es_cliente_fentabex = 'S' ORDER BY t.ind_principal DESC LIMIT 1), '506'),
           IFNULL((SELECT co.correo FROM clientes_correos co WHERE co.id_cliente_ws = c.id_cliente_ws
                    AND co.es_cliente_fentabex = 'S' ORDER BY co.ind_principal DESC LIMIT 1), c.correo),
           IFNULL(d.id_provincia, ''), IFNULL(pr.nombre_provincia, ''), IFNULL(d.id_canton, ''), IFNULL(ca.nombre_canton, ''),
           IFNULL(d.id_distrito, ''), IFNULL(di.nombre_distrito, ''), IFNULL(d.id_barrio, ''), IFNULL(d.sennas, ''),
           IFNULL(NULLIF(c.codigo_actividad, ''), IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf
                    WHERE cf.id_cliente_ws = c.id_cliente_ws AND cf.atributo = 'CodigoActividad'), '')),
           c.regimen
      FROM clientes_ws c
      LEFT JOIN clientes_direcciones d ON d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S'
      LEFT JOIN provincias pr ON pr.id_provincia = d.id_provincia
      LEFT JOIN cantones ca ON ca.id_provincia = d.id_provincia AND ca.id_canton = d.id_canton
      LEFT JOIN distritos di ON di.id_provincia = d.id_provincia AND di.id_canton = d.id_canton AND di.id_distrito = d.id_distrito
     WHERE c.id_cliente_ws = p_id_cliente_ws
     ORDER BY d.ind_principal DESC
     LIMIT 1;
END $$

-- ---------------------------------------------------------------------------------------------
-- The invoice being built.
-- ---------------------------------------------------------------------------------------------

-- Opens (id 0) or saves an invoice header. Opening answers the new invoice number. Saving
-- (isguardado 'S') writes the customer, conditions and currency, marks the invoice GUARDADA and
-- takes its lines out of stock the first time, and answers 0; an invoice with no lines, or one
-- that does not exist, answers -1. An invoice already sent to the tax authority keeps its header.
DROP PROCEDURE IF EXISTS ProcesoFacturasPV $$
CREATE PROCEDURE ProcesoFacturasPV(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_consecutivoMH VARCHAR(60),
    IN p_id_tipo_identificacion VARCHAR(5), IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_cliente VARCHAR(300),
    IN p_id_condicion_venta VARCHAR(5), IN p_plazo_credito INT, IN p_id_medio_pago VARCHAR(5), IN p_id_moneda VARCHAR(5),
    IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_isguardado VARCHAR(5),
    IN p_codigo_afiliado VARCHAR(50), IN p_codigo_actividad VARCHAR(10), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_clave VARCHAR(60);
    DECLARE v_linea INT;
    DECLARE v_codigo VARCHAR(50);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_cantidad DECIMAL(18,3);

    IF IFNULL(p_id_facturaPV, 0) = 0 THEN
        INSERT INTO facturas_pv (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, id_moneda, codigo_actividad,
                                 estado, usuario, fecha_creacion)
        VALUES (p_id_cliente_ws, IFNULL(p_sucursal, '001'), IFNULL(p_nro_terminal, '00001'), IFNULL(p_nom_localizacion, ''),
                IFNULL((SELECT moneda_global FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws AND moneda_global <> '-'), 'CRC'),
                IFNULL(p_codigo_actividad, ''), 'TEMPORAL', IFNULL(p_usuario, ''), NOW());
        SELECT LAST_INSERT_ID() AS id_facturaPV;
        LEAVE proc;
    END IF;

    SELECT estado, consecutivoMH INTO v_estado, v_clave FROM facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado IS NULL THEN
        SELECT -1 AS resultado;
        LEAVE proc;
    END IF;

    IF v_clave = '0' THEN
        UPDATE facturas_pv
           SET id_tipo_identificacion = IFNULL(p_id_tipo_identificacion, ''),
               identificacion_cliente = IFNULL(p_identificacion_cliente, ''),
               cliente = IFNULL(p_cliente, ''),
               id_condicion_venta = IFNULL(NULLIF(p_id_condicion_venta, ''), '01'),
               plazo_credito = IFNULL(p_plazo_credito, 0),
               id_medio_pago = IFNULL(NULLIF(p_id_medio_pago, ''), '01'),
               id_moneda = IFNULL(NULLIF(p_id_moneda, ''), id_moneda),
               tipo_cambio = IF(IFNULL(p_tipo_cambio, 0) = 0, 1, p_tipo_cambio),
               observaciones = IFNULL(p_observaciones, ''),
               codigo_afiliado = NULLIF(p_codigo_afiliado, ''),
               codigo_actividad = IFNULL(NULLIF(p_codigo_actividad, ''), codigo_actividad),
               fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    END IF;

    -- An invoice without lines keeps its header (a split fills it after) but is not saved.
    IF p_isguardado = 'S' AND v_estado = 'TEMPORAL'
       AND EXISTS (SELECT 1 FROM detalle_facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV) THEN
        SET v_linea = 0;
        WHILE v_linea IS NOT NULL DO
            SET v_codigo = NULL;
            SELECT linea, codigo_producto, nom_localizacion, cantidad INTO v_linea, v_codigo, v_localizacion, v_cantidad
              FROM detalle_facturas_pv
             WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea > v_linea
             ORDER BY linea LIMIT 1;
            IF v_codigo IS NULL THEN
                SET v_linea = NULL;
            ELSE
                CALL a07_mover_existencia(p_id_cliente_ws, v_codigo, v_localizacion, -v_cantidad);
            END IF;
        END WHILE;
        UPDATE facturas_pv SET estado = 'GUARDADA', fecha_emision = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    END IF;
    SELECT 0 AS resultado;
END $$

-- Adds a product to the invoice, or adds to its line when the product is already there. The
-- price is the one typed (tax included unless the company sets prices without tax) or else the
-- product's price list 1, 2 or 3 (precioExtra). The discount typed adds to the product's own.
-- isexonerado '1' makes the line exempt; an active exemption lowers the VAT rate by its
-- percentage. Answers EXITO or why the line was not written.
DROP PROCEDURE IF EXISTS ProcesoDetalleFacturasPVConExoneracionPrecioExtra $$
CREATE PROCEDURE ProcesoDetalleFacturasPVConExoneracionPrecioExtra(IN p_id_cliente_ws INT, IN p_id_facturaPV INT,
    IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_descuento DECIMAL(18,3),
    IN p_precio DECIMAL(18,5), IN p_isexonerado VARCHAR(5), IN p_exoneracion_activa TINYINT, IN p_codigo_tipo_exoneracion VARCHAR(5),
    IN p_codigo_autorizacion VARCHAR(100), IN p_nombre_institucion VARCHAR(300), IN p_porcentaje_exoneracion INT,
    IN p_fecha_emision_exoneracion VARCHAR(30), IN p_precio_extra VARCHAR(5), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_clave VARCHAR(60);
    DECLARE v_nombre VARCHAR(300);
    DECLARE v_unidad VARCHAR(20);
    DECLARE v_cabys VARCHAR(20);
    DECLARE v_activo VARCHAR(5);
    DECLARE v_existencia DECIMAL(18,3);
    DECLARE v_compuesto VARCHAR(1);
    DECLARE v_p1 DECIMAL(18,5);
    DECLARE v_p2 DECIMAL(18,5);
    DECLARE v_p3 DECIMAL(18,5);
    DECLARE v_porcentaje DECIMAL(5,2);
    DECLARE v_tarifa_codigo VARCHAR(2) DEFAULT '';
    DECLARE v_tarifa DECIMAL(9,3) DEFAULT 0;
    DECLARE v_desc_producto DECIMAL(9,3) DEFAULT 0;
    DECLARE v_precio DECIMAL(18,5);
    DECLARE v_sin_impuesto VARCHAR(5);
    DECLARE v_linea INT;
    DECLARE v_cant_previa DECIMAL(18,3) DEFAULT 0;

    SELECT estado, consecutivoMH INTO v_estado, v_clave FROM facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado IS NULL THEN
        SELECT 'La factura no existe.' AS mensaje; LEAVE proc;
    END IF;
    IF v_clave <> '0' THEN
        SELECT 'La factura ya fue enviada a Hacienda y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF v_estado = 'GUARDADA' AND a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV) <> 0 THEN
        SELECT 'La factura ya tiene pagos y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF IFNULL(p_cant, 0) <= 0 THEN
        SELECT 'La cantidad debe ser mayor a cero.' AS mensaje; LEAVE proc;
    END IF;
    IF IFNULL(p_descuento, 0) < 0 OR IFNULL(p_descuento, 0) > 100 THEN
        SELECT 'El descuento debe estar entre 0 y 100.' AS mensaje; LEAVE proc;
    END IF;

    SELECT nom_producto, id_unidadmedidapv, codigo_cabys, activo, existencia_actual, compuesto, precio_venta, precio_venta2, precio_venta3,
           porcentaje_impuesto
      INTO v_nombre, v_unidad, v_cabys, v_activo, v_existencia, v_compuesto, v_p1, v_p2, v_p3, v_porcentaje
      FROM productos_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND nom_localizacion = p_nom_localizacion;
    IF v_nombre IS NULL THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no existe en la localización ', IFNULL(p_nom_localizacion, ''), '.') AS mensaje;
        LEAVE proc;
    END IF;
    IF v_activo NOT IN ('S', '1') THEN
        SELECT CONCAT('El producto ', p_codigo_producto, ' no está activo.') AS mensaje; LEAVE proc;
    END IF;

    SET v_tarifa_codigo = NULL;
    SELECT ti.codigo_tarifa_iva, ti.porcentaje INTO v_tarifa_codigo, v_tarifa
      FROM productos_pv_impuestos i JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
     WHERE i.id_cliente_ws = p_id_cliente_ws AND i.codigo_producto = p_codigo_producto AND i.id_impuesto = '01' AND i.activo IN ('S', '1')
     LIMIT 1;
    IF v_tarifa_codigo IS NULL THEN
        SET v_tarifa = v_porcentaje;
        SET v_tarifa_codigo = CASE v_porcentaje WHEN 0 THEN '01' WHEN 1 THEN '02' WHEN 2 THEN '03' WHEN 4 THEN '04'
                                                WHEN 8 THEN '07' ELSE '08' END;
    END IF;
    SELECT IFNULL(SUM(tarifa_descuento), 0) INTO v_desc_producto FROM productos_pv_descuentos
     WHERE id_cliente_ws = p_id_cliente_ws AND codigo_producto = p_codigo_producto AND activo IN ('S', '1');

    SELECT cambio_precio_sin_impuesto INTO v_sin_impuesto FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
    IF IFNULL(p_precio, 0) > 0 THEN
        -- A typed price is tax included unless the company types prices without tax.
        SET v_precio = IF(v_sin_impuesto IN ('1', 'S'), p_precio, p_precio / (1 + v_tarifa / 100));
    ELSE
        SET v_precio = CASE IFNULL(p_precio_extra, '')
                           WHEN '2' THEN IF(v_p2 > 0, v_p2, v_p1)
                           WHEN '3' THEN IF(v_p3 > 0, v_p3, v_p1)
                           ELSE v_p1 END;
    END IF;

    SELECT linea, cantidad INTO v_linea, v_cant_previa FROM detalle_facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND codigo_producto = p_codigo_producto
     LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT IFNULL(MAX(linea), 0) + 1 INTO v_linea FROM detalle_facturas_pv
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SET v_cant_previa = 0;
        INSERT INTO detalle_facturas_pv (id_cliente_ws, id_facturaPV, linea, codigo_producto, descripcion_producto, nom_localizacion,
                                         unidad, codigo_cabys, cantidad, precio_unitario, monto_total, monto_descuento, subtotal,
                                         monto_impuesto, monto_total_linea, usuario, fecha)
        VALUES (p_id_cliente_ws, p_id_facturaPV, v_linea, p_codigo_producto, v_nombre, p_nom_localizacion,
                IFNULL(NULLIF(v_unidad, ''), 'Unid'), IFNULL(v_cabys, ''), 0, 0, 0, 0, 0, 0, 0, IFNULL(p_usuario, ''), NOW());
    END IF;

    UPDATE detalle_facturas_pv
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
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
    CALL a07_calcular_linea(p_id_cliente_ws, p_id_facturaPV, v_linea);

    -- A saved invoice (edited before any payment) moves the stock as its lines change.
    IF v_estado = 'GUARDADA' THEN
        CALL a07_mover_existencia(p_id_cliente_ws, p_codigo_producto, p_nom_localizacion, -p_cant);
    END IF;
    SELECT 'EXITO' AS mensaje;
END $$

-- Takes a quantity of a product off the invoice; the line goes when nothing is left of it.
DROP PROCEDURE IF EXISTS EliminarLineaFacturaPV $$
CREATE PROCEDURE EliminarLineaFacturaPV(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_codigo_producto VARCHAR(50),
    IN p_nom_localizacion VARCHAR(100), IN p_cant DECIMAL(18,3), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_clave VARCHAR(60);
    DECLARE v_linea INT;
    DECLARE v_cantidad DECIMAL(18,3);
    DECLARE v_localizacion VARCHAR(100);
    DECLARE v_quitar DECIMAL(18,3);

    SELECT estado, consecutivoMH INTO v_estado, v_clave FROM facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado IS NULL THEN
        SELECT 'La factura no existe.' AS mensaje; LEAVE proc;
    END IF;
    IF v_clave <> '0' THEN
        SELECT 'La factura ya fue enviada a Hacienda y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    IF v_estado = 'GUARDADA' AND a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV) <> 0 THEN
        SELECT 'La factura ya tiene pagos y no se puede modificar.' AS mensaje; LEAVE proc;
    END IF;
    SELECT linea, cantidad, nom_localizacion INTO v_linea, v_cantidad, v_localizacion FROM detalle_facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND codigo_producto = p_codigo_producto
     LIMIT 1;
    IF v_linea IS NULL THEN
        SELECT CONCAT('El producto ', IFNULL(p_codigo_producto, ''), ' no está en la factura.') AS mensaje; LEAVE proc;
    END IF;

    SET v_quitar = LEAST(IF(IFNULL(p_cant, 0) <= 0, v_cantidad, p_cant), v_cantidad);
    IF v_quitar >= v_cantidad THEN
        DELETE FROM detalle_facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
    ELSE
        UPDATE detalle_facturas_pv SET cantidad = cantidad - v_quitar, usuario = IFNULL(p_usuario, ''), fecha = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND linea = v_linea;
        CALL a07_calcular_linea(p_id_cliente_ws, p_id_facturaPV, v_linea);
    END IF;
    IF v_estado = 'GUARDADA' THEN
        CALL a07_mover_existencia(p_id_cliente_ws, p_codigo_producto, v_localizacion, v_quitar);
    END IF;
    SELECT 'EXITO' AS mensaje;
END $$

-- Deletes an invoice that was never saved (the sale screen closed before emitting it).
DROP PROCEDURE IF EXISTS EliminarFacturaTemporalPV $$
CREATE PROCEDURE EliminarFacturaTemporalPV(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_estado VARCHAR(20);
    SELECT estado INTO v_estado FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado = 'TEMPORAL' THEN
        DELETE FROM detalle_facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        DELETE FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
        SELECT 'EXITO' AS msg, p_id_facturaPV AS id_facturaPV;
    ELSEIF v_estado IS NULL THEN
        SELECT 'La factura no existe.' AS msg, p_id_facturaPV AS id_facturaPV;
    ELSE
        SELECT 'La factura ya fue emitida y no se elimina.' AS msg, p_id_facturaPV AS id_facturaPV;
    END IF;
END $$

-- The lines of the invoice as the sale grid shows them. Columns 1 (code), 3 (quantity), 4 (unit
-- price without tax), 11 (discount typed) and 12 (price typed) are read by position.
DROP PROCEDURE IF EXISTS SelectProductosFacturaUbicaGrid $$
CREATE PROCEDURE SelectProductosFacturaUbicaGrid(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT d.linea AS `Línea`, d.codigo_producto AS `Código`, d.descripcion_producto AS `Producto`,
           d.cantidad AS `Cantidad`, ROUND(d.precio_unitario, 2) AS `Precio Unitario`, ROUND(d.monto_total, 2) AS `Monto Total`,
           ROUND(d.monto_descuento, 2) AS `Monto Descuento`, d.tarifa_impuesto AS `% Impuesto`,
           ROUND(d.monto_impuesto, 2) AS `Monto Impuesto`, ROUND(d.monto_total_linea, 2) AS `Total Línea`,
           d.descuento_producto AS `Descuento Producto`, d.descuento_factura AS `Descuento Factura`,
           ROUND(IF(d.precio_ingresado > 0, d.precio_ingresado, d.precio_unitario * (1 + d.tarifa_impuesto / 100)), 2) AS `Precio Ingresado`,
           IF(d.exento = '1', 'Exento', IF(d.exonerado = 1, CONCAT('Exonerado ', d.exoneracion_porcentaje, '%'), '')) AS `Exoneración`,
           d.unidad AS `Unidad`
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_num_documento
     ORDER BY d.linea;
END $$

-- The totals of the invoice as the sale screen shows them ('0' for an invoice with no lines).
DROP PROCEDURE IF EXISTS Selectfacturatotales $$
CREATE PROCEDURE Selectfacturatotales(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100), IN p_num_documento INT)
BEGIN
    SELECT IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total), 2)) AS SUBTOTAL,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_descuento), 2)) AS MONDESCUENTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.subtotal), 2)) AS SUBTOTALDESC,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_impuesto), 2)) AS MONIMPUESTO,
           IF(COUNT(*) = 0, '0', FORMAT(SUM(d.monto_total_linea), 2)) AS TOTALFINAL
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_num_documento;
END $$

-- ---------------------------------------------------------------------------------------------
-- Customer and product searches of the invoice.
-- ---------------------------------------------------------------------------------------------

-- Active customers with their fixed discount, price list, e-mail and credit (limit and used).
-- Columns 0 name, 1 surnames, 3 identification, 4 identification type and 6 discount are read by
-- position.
DROP PROCEDURE IF EXISTS SelectClientesdeClientesActivosFiltro $$
CREATE PROCEDURE SelectClientesdeClientesActivosFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300))
BEGIN
    SELECT c.nombre AS `Nombre`, c.apellidos AS `Apellidos`, c.nombre_empresa AS `Empresa`,
           c.identificacion_cliente AS `Identificación`, c.id_tipo_identificacion AS `Tipo Identificación`,
           IFNULL(ti.tipo_identificacion, '') AS `Descripción Tipo`, c.descuento AS `% Desc Fijo`,
           c.precio_venta_default AS `Precio Venta Default`,
           (SELECT co.correo FROM clientes_correos co
             WHERE co.id_cliente_ws = c.id_cliente_ws AND co.es_cliente_fentabex = 'N'
               AND co.identificacion_cliente = c.identificacion_cliente
             ORDER BY co.ind_principal DESC, co.fecha LIMIT 1) AS correo,
           IF(c.credito_activo = 1, c.limite_credito, NULL) AS limite_credito,
           ROUND(a07_credito_utilizado(c.id_cliente_ws, c.identificacion_cliente), 2) AS `Monto Utilizado`
      FROM clientes c
      LEFT JOIN tipos_identificacion ti ON ti.id_tipo_identificacion = c.id_tipo_identificacion
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.activo = 1
       AND (IFNULL(p_busqueda, '') = ''
            OR c.identificacion_cliente LIKE CONCAT('%', p_busqueda, '%')
            OR CONCAT(c.nombre, ' ', c.apellidos) LIKE CONCAT('%', p_busqueda, '%')
            OR c.nombre_empresa LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY c.nombre, c.apellidos;
END $$

DROP PROCEDURE IF EXISTS SelectClientesdeClientesACTIVOS $$
CREATE PROCEDURE SelectClientesdeClientesACTIVOS(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectClientesdeClientesActivosFiltro(p_id_cliente_ws, '');
END $$

-- The products of a location for the invoice, with stock and the three price lists; "Precio
-- Final" is price list 1 with its VAT. Columns 0 code, 1 name, 2 location are read by position.
DROP PROCEDURE IF EXISTS SelectProductosPVXFACTURAFiltro $$
CREATE PROCEDURE SelectProductosPVXFACTURAFiltro(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(300), IN p_ubicacion VARCHAR(100))
BEGIN
    SELECT p.codigo_producto AS `Código`, p.nom_producto AS `Producto`, p.nom_localizacion AS `Localización`,
           p.existencia_actual AS `Existencia`, p.id_unidadmedidapv AS `Unidad`,
           ROUND(p.precio_venta, 2) AS `Precio Venta`, ROUND(p.precio_venta2, 2) AS `Precio Venta 2`,
           ROUND(p.precio_venta3, 2) AS `Precio Venta 3`, IFNULL(ti.porcentaje, p.porcentaje_impuesto) AS `% IVA`,
           ROUND(p.precio_venta * (1 + IFNULL(ti.porcentaje, p.porcentaje_impuesto) / 100), 2) AS `Precio Final`
      FROM productos_pv p
      LEFT JOIN productos_pv_impuestos i ON i.id_cliente_ws = p.id_cliente_ws AND i.codigo_producto = p.codigo_producto
                                        AND i.id_impuesto = '01' AND i.activo IN ('S', '1')
      LEFT JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.nom_localizacion = p_ubicacion AND p.activo IN ('S', '1')
       AND (IFNULL(p_busqueda, '') = '' OR p.codigo_producto LIKE CONCAT('%', p_busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY p.nom_producto;
END $$

DROP PROCEDURE IF EXISTS SelectProductosPVXFACTURA $$
CREATE PROCEDURE SelectProductosPVXFACTURA(IN p_id_cliente_ws INT, IN p_ubicacion VARCHAR(100))
BEGIN
    CALL SelectProductosPVXFACTURAFiltro(p_id_cliente_ws, '', p_ubicacion);
END $$

-- '' when the customer may take this amount on credit, otherwise why not. The amount is in local
-- currency and is added to what the customer already owes on credit.
DROP PROCEDURE IF EXISTS VerificarLimiteCreditoCliente $$
CREATE PROCEDURE VerificarLimiteCreditoCliente(IN p_id_cliente_ws INT, IN p_monto DECIMAL(18,5), IN p_identificacion VARCHAR(20))
BEGIN
    DECLARE v_existe INT DEFAULT 0;
    DECLARE v_activo TINYINT;
    DECLARE v_limite DECIMAL(18,2);
    DECLARE v_utilizado DECIMAL(18,5);

    SELECT COUNT(*), MAX(credito_activo), MAX(limite_credito) INTO v_existe, v_activo, v_limite
      FROM clientes WHERE id_cliente_ws = p_id_cliente_ws AND identificacion_cliente = p_identificacion;
    SET v_utilizado = a07_credito_utilizado(p_id_cliente_ws, p_identificacion);
    IF v_existe = 0 THEN
        SELECT 'El cliente no está registrado, no se le puede dar crédito.' AS mensaje;
    ELSEIF v_activo = 0 THEN
        SELECT 'El cliente no tiene crédito activo.' AS mensaje;
    ELSEIF v_utilizado + IFNULL(p_monto, 0) > v_limite THEN
        SELECT CONCAT('El cliente sobrepasa su límite de crédito: límite ', FORMAT(v_limite, 2), ', utilizado ',
                      FORMAT(v_utilizado, 2), ', disponible ', FORMAT(GREATEST(v_limite - v_utilizado, 0), 2),
                      ', monto solicitado ', FORMAT(IFNULL(p_monto, 0), 2), '.') AS mensaje;
    ELSE
        SELECT '' AS mensaje;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Payments.
-- ---------------------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS SelectTipoPago $$
CREATE PROCEDURE SelectTipoPago()
BEGIN
    SELECT codigo AS Codigo, descripcion AS Descripcion FROM tipos_pago ORDER BY codigo;
END $$

-- Records a payment of an invoice (the amount applied, change taken off) and answers what is
-- still pending. An amount of 0 records the invoice as issued on credit. A payment larger than
-- what is pending is refused (ErrorMessage).
DROP PROCEDURE IF EXISTS ProcesoPagoFacturaCliente $$
CREATE PROCEDURE ProcesoPagoFacturaCliente(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_tipo_identificacion VARCHAR(5),
    IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100),
    IN p_nom_formaPago VARCHAR(100), IN p_cliente VARCHAR(300), IN p_id_condicion_venta VARCHAR(5), IN p_plazo_credito INT,
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_total_comprobante DECIMAL(18,5), IN p_total_pendiente DECIMAL(18,5),
    IN p_monto DECIMAL(18,5), IN p_observaciones VARCHAR(500), IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_estado VARCHAR(20);
    DECLARE v_moneda VARCHAR(5);
    DECLARE v_tc DECIMAL(18,5);
    DECLARE v_pendiente DECIMAL(18,5);

    SELECT estado, id_moneda, tipo_cambio INTO v_estado, v_moneda, v_tc FROM facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    IF v_estado IS NULL OR v_estado <> 'GUARDADA' THEN
        SELECT 'La factura no existe o no ha sido emitida.' AS ErrorMessage,
               a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS total_pendiente;
        LEAVE proc;
    END IF;
    SET v_pendiente = a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV);
    IF IFNULL(p_monto, 0) < 0 OR ROUND(IFNULL(p_monto, 0), 2) > v_pendiente THEN
        SELECT CONCAT('El monto del pago (', FORMAT(IFNULL(p_monto, 0), 2), ') no puede ser mayor al pendiente (',
                      FORMAT(v_pendiente, 2), ').') AS ErrorMessage, v_pendiente AS total_pendiente;
        LEAVE proc;
    END IF;

    INSERT INTO pagos_facturas_pv (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                   observaciones, sucursal, nro_terminal, nom_localizacion, usuario, fecha)
    VALUES (p_id_cliente_ws, p_id_facturaPV, IFNULL(p_nom_formaPago, ''), ROUND(IFNULL(p_monto, 0), 2),
            v_pendiente - ROUND(IFNULL(p_monto, 0), 2), IFNULL(NULLIF(p_id_moneda, ''), v_moneda),
            IF(IFNULL(p_tipo_cambio, 0) = 0, v_tc, p_tipo_cambio), IFNULL(p_observaciones, ''),
            IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''), IFNULL(p_usuario, ''), NOW());

    SELECT '' AS ErrorMessage, LAST_INSERT_ID() AS id_pago, p_id_facturaPV AS id_facturaPV,
           ROUND(a07_total_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS total_comprobante,
           ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS total_abonado,
           a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS total_pendiente;
END $$

-- Reverses one payment: records the negative amount and marks the payment reversed.
DROP PROCEDURE IF EXISTS ProcesoReversarPagoFacturaCliente $$
CREATE PROCEDURE ProcesoReversarPagoFacturaCliente(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_id_pago INT,
    IN p_id_tipo_identificacion VARCHAR(5), IN p_identificacion_cliente VARCHAR(20), IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_nom_formaPago VARCHAR(100), IN p_cliente VARCHAR(300), IN p_id_condicion_venta VARCHAR(5),
    IN p_plazo_credito INT, IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_total_comprobante DECIMAL(18,5),
    IN p_total_pendiente DECIMAL(18,5), IN p_total_pago_reversar DECIMAL(18,5), IN p_observaciones VARCHAR(500),
    IN p_zona_horaria VARCHAR(100), IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_monto DECIMAL(18,5);
    DECLARE v_reversado TINYINT;
    DECLARE v_forma VARCHAR(100);
    DECLARE v_moneda VARCHAR(5);
    DECLARE v_tc DECIMAL(18,5);

    SELECT monto, reversado, nom_formaPago, id_moneda, tipo_cambio INTO v_monto, v_reversado, v_forma, v_moneda, v_tc
      FROM pagos_facturas_pv
     WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND id_pago = p_id_pago AND id_pago_reversado IS NULL;
    IF v_monto IS NULL THEN
        SELECT 'El pago no existe en la factura.' AS ErrorMessage; LEAVE proc;
    END IF;
    IF v_reversado = 1 THEN
        SELECT 'El pago ya fue reversado.' AS ErrorMessage; LEAVE proc;
    END IF;
    IF v_monto <= 0 THEN
        SELECT 'Solo se pueden reversar pagos con monto.' AS ErrorMessage; LEAVE proc;
    END IF;
    IF EXISTS (SELECT 1 FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV AND consecutivoMH <> '0')
       AND a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) + v_monto > a07_total_factura(p_id_cliente_ws, p_id_facturaPV)
                                                                          + a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'ND', 0) + 0.005 THEN
        SELECT 'El reverso deja la factura con un pendiente mayor a su total.' AS ErrorMessage; LEAVE proc;
    END IF;

    UPDATE pagos_facturas_pv SET reversado = 1 WHERE id_pago = p_id_pago;
    INSERT INTO pagos_facturas_pv (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                   observaciones, sucursal, nro_terminal, nom_localizacion, id_pago_reversado, reversado, usuario, fecha)
    VALUES (p_id_cliente_ws, p_id_facturaPV, v_forma, -v_monto,
            a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) + v_monto, v_moneda, v_tc,
            IFNULL(p_observaciones, CONCAT('REVERSO PAGO NRO: ', p_id_pago)),
            IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''), p_id_pago, 1, IFNULL(p_usuario, ''), NOW());
    SELECT '' AS ErrorMessage, p_id_facturaPV AS id_facturaPV,
           a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS total_pendiente;
END $$

-- The payments of an invoice, reversals included.
DROP PROCEDURE IF EXISTS SelectHistoricosPagos $$
CREATE PROCEDURE SelectHistoricosPagos(IN p_id_cliente_ws INT, IN p_num_documento INT)
BEGIN
    SELECT p.id_pago AS `Id Pago`, p.fecha AS `Fecha`, p.nom_formaPago AS `Medio Pago`,
           ROUND(p.monto, 2) AS `Monto Abono / Pago`, ROUND(p.monto_pendiente, 2) AS `Pendiente`,
           p.id_moneda AS `Moneda`, p.observaciones AS `Observaciones`,
           IF(p.id_pago_reversado IS NOT NULL, 'REVERSO', IF(p.reversado = 1, 'REVERSADO', '')) AS `Estado`,
           p.usuario AS `Usuario`
      FROM pagos_facturas_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_num_documento
     ORDER BY p.id_pago;
END $$

-- ---------------------------------------------------------------------------------------------
-- Reading an invoice.
-- ---------------------------------------------------------------------------------------------

-- Everything printing an invoice needs: 0 header and issuer, 1 lines, 2 totals and conditions,
-- 3 payments, 4 the location, 5 the instalments summary, 6 the delivery address (the customer's),
-- 7 the customer's e-mail, 8 the customer's phone.
DROP PROCEDURE IF EXISTS ObtenerInformacionFactura $$
CREATE PROCEDURE ObtenerInformacionFactura(IN p_id_cliente_ws INT, IN p_id_facturaPV INT)
BEGIN
    DECLARE v_ident VARCHAR(20);
    DECLARE v_ultimo DECIMAL(18,5);
    SELECT identificacion_cliente INTO v_ident FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;

    CALL a07_cargar_emisor(p_id_cliente_ws);

    -- 0: header and issuer.
    SELECT f.id_facturaPV, f.consecutivoMH, f.sucursal, f.nro_terminal, f.nom_localizacion, f.cliente,
           f.id_tipo_identificacion AS id_tipo_identificacion_receptor, f.identificacion_cliente AS identificacion_receptor,
           IFNULL(f.fecha_emision, f.fecha_creacion) AS fecha, f.usuario, f.estado,
           e.nombre_comercial_cliente, e.nombre_cliente, e.identificacion_cliente, e.telefono, e.correo,
           e.nombre_provincia, e.nombre_canton, e.nombre_distrito, e.sennas
      FROM facturas_pv f LEFT JOIN a07_emisor e ON e.id_cliente_ws = f.id_cliente_ws
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
    -- 1: lines.
    SELECT d.linea, d.codigo_producto, d.descripcion_producto, d.cantidad, ROUND(d.precio_unitario, 2) AS precio_unitario,
           ROUND(d.monto_descuento, 2) AS monto_descuento, d.tarifa_impuesto, ROUND(d.monto_impuesto, 2) AS monto_impuesto,
           ROUND(d.monto_total_linea, 2) AS monto_total_linea, d.exento, d.exonerado, d.exoneracion_autorizacion
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV ORDER BY d.linea;
    -- 2: totals and conditions.
    SELECT ROUND(IFNULL(SUM(d.monto_total), 0), 2) AS total_venta, ROUND(IFNULL(SUM(d.monto_descuento), 0), 2) AS total_descuentos,
           ROUND(IFNULL(SUM(d.subtotal), 0), 2) AS total_venta_neta, ROUND(IFNULL(SUM(d.monto_impuesto), 0), 2) AS total_impuesto,
           ROUND(IFNULL(SUM(d.monto_exonerado), 0), 2) AS total_exonerado,
           ROUND(IFNULL(SUM(d.monto_total_linea), 0), 2) AS total_comprobante,
           IFNULL(cv.condicion_venta, f.id_condicion_venta) AS condicion_venta, IFNULL(mp.medio_pago, f.id_medio_pago) AS medio_pago,
           f.observaciones, f.id_moneda, f.tipo_cambio, f.plazo_credito
      FROM facturas_pv f
      LEFT JOIN detalle_facturas_pv d ON d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
      LEFT JOIN medios_pago mp ON mp.id_medio_pago = f.id_medio_pago
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV
     GROUP BY f.id_facturaPV, cv.condicion_venta, mp.medio_pago;
    -- 3: payments.
    SELECT p.id_pago, p.nom_formaPago, ROUND(p.monto, 2) AS monto, ROUND(p.monto_pendiente, 2) AS monto_pendiente, p.fecha
      FROM pagos_facturas_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV ORDER BY p.id_pago;
    -- 4: the location.
    SELECT f.nom_localizacion, f.sucursal, f.nro_terminal,
           IFNULL((SELECT cf.valor FROM configuracion_cliente_ws cf WHERE cf.id_cliente_ws = f.id_cliente_ws
                    AND cf.atributo = CONCAT('DireccionSucursal_', f.nom_localizacion)), '') AS DireccionSucursal
      FROM facturas_pv f WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;
    -- 5: instalments summary (what was paid, the last payment, what is pending).
    SELECT p.monto INTO v_ultimo FROM pagos_facturas_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV ORDER BY p.id_pago DESC LIMIT 1;
    SELECT ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS totalabono,
           ROUND(IFNULL(v_ultimo, 0), 2) AS ultimoabono,
           a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS totalpendiente;
    -- 6: delivery address of the customer.
    SELECT pr.nombre_provincia, ca.nombre_canton, di.nombre_distrito, IFNULL(ba.nombre_barrio, '') AS nombre_barrio, d.sennas
      FROM clientes_direcciones d
      JOIN provincias pr ON pr.id_provincia = d.id_provincia
      JOIN cantones ca ON ca.id_provincia = d.id_provincia AND ca.id_canton = d.id_canton
      JOIN distritos di ON di.id_provincia = d.id_provincia AND di.id_canton = d.id_canton AND di.id_distrito = d.id_distrito
      LEFT JOIN barrios ba ON ba.id_provincia = d.id_provincia AND ba.id_canton = d.id_canton AND ba.id_distrito = d.id_distrito
                          AND ba.id_barrio = d.id_barrio
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.es_cliente_fentabex = 'N' AND d.identificacion_cliente = IFNULL(v_ident, '')
     ORDER BY d.ind_principal DESC LIMIT 1;
    -- 7: the customer's e-mail.
    SELECT co.correo FROM clientes_correos co
     WHERE co.id_cliente_ws = p_id_cliente_ws AND co.es_cliente_fentabex = 'N' AND co.identificacion_cliente = IFNULL(v_ident, '')
     ORDER BY co.ind_principal DESC, co.fecha LIMIT 1;
    -- 8: the customer's phone.
    SELECT t.id_pais, CAST(t.telefono AS CHAR) AS telefono FROM clientes_telefonos t
     WHERE t.id_cliente_ws = p_id_cliente_ws AND t.es_cliente_fentabex = 'N' AND t.identificacion_cliente = IFNULL(v_ident, '')
     ORDER BY t.ind_principal DESC LIMIT 1;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
END $$

-- The invoice as the view and edit screens show it: 0 header, 1 the customer's e-mail, 2 the
-- payments summary (paid, last payment, pending, credit and debit notes).
DROP PROCEDURE IF EXISTS SelecttraerDatosVerFactura $$
CREATE PROCEDURE SelecttraerDatosVerFactura(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_sucursal VARCHAR(5),
    IN p_nro_terminal VARCHAR(10), IN p_nom_localizacion VARCHAR(100))
BEGIN
    DECLARE v_ident VARCHAR(20);
    DECLARE v_ultimo DECIMAL(18,5);
    DECLARE v_total DECIMAL(18,2);
    SELECT identificacion_cliente INTO v_ident FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV;
    SET v_total = ROUND(a07_total_factura(p_id_cliente_ws, p_id_facturaPV), 2);

    SELECT f.id_facturaPV AS `N° Factura`, f.sucursal AS `Sucursal`, f.nro_terminal AS `N° Terminal`,
           f.nom_localizacion AS `Localización`, f.cliente AS `Clientes`, f.id_tipo_identificacion,
           f.identificacion_cliente AS `N° Identificación`, f.id_condicion_venta, f.plazo_credito, f.id_medio_pago,
           f.id_moneda AS `Monedas`, f.tipo_cambio AS `Tipo de Cambio`, f.observaciones AS `Observaciones`,
           IF(f.codigo_actividad = '', '0', f.codigo_actividad) AS `Código Actividad`, f.consecutivoMH AS `Consecutivo Hacienda`,
           IFNULL(c.precio_venta_default, '1') AS precio_venta_default, IFNULL(c.descuento, 0) AS `% Desc Fijo`,
           v_total AS `Total de Comprobante`,
           a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS `Total Pendiente de Pago`,
           ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS `Total abonado`,
           IFNULL(f.fecha_emision, f.fecha_creacion) AS `Fechas Creación`,
           a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito) AS `Fecha Pago`,
           DATEDIFF(CURDATE(), a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito)) AS `Dias de Atraso.`,
           f.estado AS `Estado`, f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN clientes c ON c.id_cliente_ws = f.id_cliente_ws AND c.identificacion_cliente = f.identificacion_cliente
                          AND f.identificacion_cliente <> ''
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV;

    SELECT co.correo FROM clientes_correos co
     WHERE co.id_cliente_ws = p_id_cliente_ws AND co.es_cliente_fentabex = 'N' AND co.identificacion_cliente = IFNULL(v_ident, '')
     ORDER BY co.ind_principal DESC, co.fecha LIMIT 1;

    SELECT p.monto INTO v_ultimo FROM pagos_facturas_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.id_facturaPV = p_id_facturaPV ORDER BY p.id_pago DESC LIMIT 1;
    SELECT ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS totalabono,
           ROUND(a07_pagado_factura(p_id_cliente_ws, p_id_facturaPV), 2) AS `Total abonado`,
           v_total - a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS balancePagado,
           ROUND(IFNULL(v_ultimo, 0), 2) AS ultimoabono,
           a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS totalpendiente,
           ROUND(a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'NC', 0), 2) AS conNC,
           a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'NC', 1) AS cantNCs,
           a07_notas_factura(p_id_cliente_ws, p_id_facturaPV, 'ND', 1) AS cantNDs;
END $$

-- ---------------------------------------------------------------------------------------------
-- Sales history and open invoices.
-- ---------------------------------------------------------------------------------------------

-- Saved invoices between two dates (dd/MM/yyyy, both days included), of a sale condition and a
-- currency ('-' = any), whose product code, customer or identification contains the filter. A
-- user who is not an administrator or supervisor sees only their own sales. 0 the invoices,
-- 1..6 the sums.
DROP PROCEDURE IF EXISTS SelecthistoricoVentas $$
CREATE PROCEDURE SelecthistoricoVentas(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_condicion_venta VARCHAR(5), IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100), IN p_usuario VARCHAR(50))
BEGIN
    DECLARE v_ini DATE;
    DECLARE v_fin DATE;
    DECLARE v_rol VARCHAR(2);
    SET v_ini = IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), CURDATE());
    SET v_fin = IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE());
    SELECT rol INTO v_rol FROM usuarios WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario;

    DROP TEMPORARY TABLE IF EXISTS a07_historico;
    CREATE TEMPORARY TABLE a07_historico AS
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `Terminal`, f.nom_localizacion AS `Localización`, f.fecha_emision AS `Fecha`,
           f.cliente AS `Cliente`, f.identificacion_cliente AS `Identificación`,
           IFNULL(cv.condicion_venta, f.id_condicion_venta) AS `Condición Venta`, f.id_moneda AS `Moneda`,
           f.tipo_cambio AS `Tipo Cambio`,
           ROUND(IFNULL((SELECT SUM(d.monto_total) FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 0), 2) AS `Total Venta`,
           ROUND(IFNULL((SELECT SUM(d.monto_descuento) FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 0), 2) AS `Descuentos`,
           ROUND(IFNULL((SELECT SUM(d.subtotal) FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 0), 2) AS `Venta Neta`,
           ROUND(IFNULL((SELECT SUM(d.monto_impuesto) FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV), 0), 2) AS `Impuestos`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Pendiente`,
           f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND f.fecha_emision >= v_ini AND f.fecha_emision < DATE_ADD(v_fin, INTERVAL 1 DAY)
       AND (IFNULL(p_condicion_venta, '-') IN ('-', '') OR f.id_condicion_venta = p_condicion_venta)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%')
            OR EXISTS (SELECT 1 FROM detalle_facturas_pv d WHERE d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV
                        AND d.codigo_producto LIKE CONCAT('%', p_filtro, '%')))
       AND (IFNULL(v_rol, '') IN ('01', '02') OR f.usuario = p_usuario)
     ORDER BY f.id_facturaPV DESC;

    SELECT * FROM a07_historico;
    SELECT IFNULL(SUM(`Total Venta`), 0) AS TotalVenta FROM a07_historico;
    SELECT IFNULL(SUM(`Descuentos`), 0) AS TotalDescuento FROM a07_historico;
    SELECT IFNULL(SUM(`Venta Neta`), 0) AS TotalVentaNeta FROM a07_historico;
    SELECT IFNULL(SUM(`Impuestos`), 0) AS TotalImpuestos FROM a07_historico;
    SELECT IFNULL(SUM(`Total Comprobante`), 0) AS TotalComprobante FROM a07_historico;
    SELECT COUNT(*) AS CantVenta FROM a07_historico;
    DROP TEMPORARY TABLE IF EXISTS a07_historico;
END $$

-- The sales of the last 30 days, with the same columns and sums.
DROP PROCEDURE IF EXISTS SelecthistoricoVentasIni $$
CREATE PROCEDURE SelecthistoricoVentasIni(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    CALL SelecthistoricoVentas(p_id_cliente_ws, DATE_FORMAT(DATE_SUB(CURDATE(), INTERVAL 30 DAY), '%d/%m/%Y'),
                               DATE_FORMAT(CURDATE(), '%d/%m/%Y'), '-', '-', '', p_usuario);
END $$

-- Saved invoices with something still to pay, between two dates (dd/MM/yyyy, both included), of a
-- currency ('-' = any), whose location, customer or identification contains the filter.
-- Columns 13 total, 14 paid and 15 pending are read by position.
DROP PROCEDURE IF EXISTS SelectfacturascreditoFiltro $$
CREATE PROCEDURE SelectfacturascreditoFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    DECLARE v_ini DATE;
    DECLARE v_fin DATE;
    SET v_ini = IFNULL(STR_TO_DATE(p_fecha_ini, '%d/%m/%Y'), DATE_SUB(CURDATE(), INTERVAL 15 DAY));
    SET v_fin = IFNULL(STR_TO_DATE(p_fecha_fin, '%d/%m/%Y'), CURDATE());
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `Terminal`, f.nom_localizacion AS `Localización`, f.fecha_emision AS `Fecha`,
           f.cliente AS `Cliente`, f.identificacion_cliente AS `Identificación`,
           IFNULL(cv.condicion_venta, f.id_condicion_venta) AS `Condición Venta`, f.plazo_credito AS `Plazo`,
           a01_vence_plazo(f.fecha_emision, f.plazo_credito) AS `Vence`,
           f.id_moneda AS `Moneda`, f.tipo_cambio AS `Tipo Cambio`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           ROUND(a07_pagado_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Abonado`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Total Pendiente`,
           f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND f.fecha_emision >= v_ini AND f.fecha_emision < DATE_ADD(v_fin, INTERVAL 1 DAY)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.nom_localizacion LIKE CONCAT('%', p_filtro, '%')
            OR f.cliente LIKE CONCAT('%', p_filtro, '%') OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%'))
       AND a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0
     ORDER BY f.id_facturaPV DESC;
END $$

-- ---------------------------------------------------------------------------------------------
-- The company's data checks.
-- ---------------------------------------------------------------------------------------------

-- '' when the company has what an invoice needs (name, identification, e-mail), otherwise the list
-- of what is missing, one per line.
DROP PROCEDURE IF EXISTS ValidarDatosEmpresa $$
CREATE PROCEDURE ValidarDatosEmpresa(IN p_id_cliente_ws INT)
BEGIN
    SELECT IFNULL(TRIM(TRAILING '\n' FROM CONCAT(
               IF(c.nombre = '', '- Nombre de la empresa\n', ''),
               IF(c.identificacion = '', '- Identificación de la empresa\n', ''),
               IF(c.correo = '' AND NOT EXISTS (SELECT 1 FROM clientes_correos co WHERE co.id_cliente_ws = c.id_cliente_ws
                                                  AND co.es_cliente_fentabex = 'S'), '- Correo electrónico de la empresa\n', ''))),
                  '- La empresa no existe') AS mensaje
      FROM (SELECT 1) x LEFT JOIN clientes_ws c ON c.id_cliente_ws = p_id_cliente_ws;
END $$

-- '' when the company has what an electronic document needs (besides ValidarDatosEmpresa: the
-- economic activity, a phone and the address province, canton, district and directions),
-- otherwise the list of what is missing.
DROP PROCEDURE IF EXISTS ValidarDatosHacienda $$
CREATE PROCEDURE ValidarDatosHacienda(IN p_id_cliente_ws INT)
BEGIN
    DECLARE v_empresa VARCHAR(1000);
    DECLARE v_faltan VARCHAR(1000) DEFAULT '';
    DECLARE v_actividad VARCHAR(10);
    DECLARE v_telefono VARCHAR(30);
    SELECT IFNULL(TRIM(TRAILING '\n' FROM CONCAT(
               IF(c.nombre = '', '- Nombre de la empresa\n', ''),
               IF(c.identificacion = '', '- Identificación de la empresa\n', ''),
               IF(c.correo = '' AND NOT EXISTS (SELECT 1 FROM clientes_correos co WHERE co.id_cliente_ws = c.id_cliente_ws
                                                  AND co.es_cliente_fentabex = 'S'), '- Correo electrónico de la empresa\n', ''))),
                  '- La empresa no existe'),
           c.codigo_actividad, c.telefono
      INTO v_empresa, v_actividad, v_telefono
      FROM (SELECT 1) x LEFT JOIN clientes_ws c ON c.id_cliente_ws = p_id_cliente_ws;
    IF IFNULL(v_actividad, '') IN ('', '0')
       AND NOT EXISTS (SELECT 1 FROM configuracion_cliente_ws WHERE id_cliente_ws = p_id_cliente_ws
                        AND atributo = 'CodigoActividad' AND valor NOT IN ('', '0')) THEN
        SET v_faltan = CONCAT(v_faltan, '- Código de actividad económica\n');
    END IF;
    IF IFNULL(v_telefono, '') = '' AND NOT EXISTS (SELECT 1 FROM clientes_telefonos WHERE id_cliente_ws = p_id_cliente_ws
                                                                                      AND es_cliente_fentabex = 'S') THEN
        SET v_faltan = CONCAT(v_faltan, '- Teléfono de la empresa\n');
    END IF;
    IF NOT EXISTS (SELECT 1 FROM clientes_direcciones WHERE id_cliente_ws = p_id_cliente_ws AND es_cliente_fentabex = 'S'
                                                       AND id_provincia <> '0' AND id_canton <> '0' AND id_distrito <> '0' AND sennas <> '') THEN
        SET v_faltan = CONCAT(v_faltan, '- Dirección de la empresa (provincia, cantón, distrito y señas)\n');
    END IF;
    SELECT TRIM(TRAILING '\n' FROM CONCAT(IF(v_empresa = '', '', CONCAT(v_empresa, '\n')), v_faltan)) AS mensaje;
END $$

-- The issuer of the company's documents (passed back to the mail operations).
DROP PROCEDURE IF EXISTS ObtenerDatosEmisor $$
CREATE PROCEDURE ObtenerDatosEmisor(IN p_id_cliente_ws INT)
BEGIN
    CALL a07_cargar_emisor(p_id_cliente_ws);
    SELECT * FROM a07_emisor;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;
END $$

-- ---------------------------------------------------------------------------------------------
-- The tax authority.
-- ---------------------------------------------------------------------------------------------

-- Text as XML content.
DROP FUNCTION IF EXISTS a07_xml_texto $$
CREATE FUNCTION a07_xml_texto(p_texto VARCHAR(2000)) RETURNS VARCHAR(4000) DETERMINISTIC
BEGIN
    RETURN REPLACE(REPLACE(REPLACE(REPLACE(IFNULL(p_texto, ''), '&', '&amp;'), '<', '&lt;'), '>', '&gt;'), '"', '&quot;');
END $$

-- The electronic document of an invoice (01 FacturaElectronica, 04 TiqueteElectronico) as the
-- tax authority's format 4.3 lays it out: key, consecutive, issuer, receiver, conditions, the
-- lines with their discounts, taxes and exemptions, and the summary.
DROP PROCEDURE IF EXISTS a07_xml_factura $$
CREATE PROCEDURE a07_xml_factura(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_tipo VARCHAR(2), IN p_clave VARCHAR(50),
    IN p_consecutivo VARCHAR(20), OUT p_xml MEDIUMTEXT)
BEGIN
    DECLARE v_raiz VARCHAR(40) DEFAULT IF(p_tipo = '01', 'FacturaElectronica', 'TiqueteElectronico');
    DECLARE v_emisor MEDIUMTEXT;
    DECLARE v_actividad VARCHAR(10);
    DECLARE v_receptor MEDIUMTEXT DEFAULT '';
    DECLARE v_lineas MEDIUMTEXT;
    DECLARE v_resumen MEDIUMTEXT;
    DECLARE v_condiciones MEDIUMTEXT;
    DECLARE v_fecha DATETIME;

    SET SESSION group_concat_max_len = 16777216;
    CALL a07_cargar_emisor(p_id_cliente_ws);
    SELECT e.codigo_actividad,
           CONCAT('<Emisor><Nombre>', a07_xml_texto(e.nombre_cliente), '</Nombre>',
                  '<Identificacion><Tipo>', e.id_tipo_identificacion, '</Tipo><Numero>', e.identificacion_cliente, '</Numero></Identificacion>',
                  '<NombreComercial>', a07_xml_texto(e.nombre_comercial_cliente), '</NombreComercial>',
                  '<Ubicacion><Provincia>', e.id_provincia, '</Provincia><Canton>', e.id_canton, '</Canton><Distrito>', e.id_distrito,
                  '</Distrito><Barrio>', e.id_barrio, '</Barrio><OtrasSenas>', a07_xml_texto(e.sennas), '</OtrasSenas></Ubicacion>',
                  '<Telefono><CodigoPais>', e.id_pais, '</CodigoPais><NumTelefono>', e.telefono, '</NumTelefono></Telefono>',
                  '<CorreoElectronico>', a07_xml_texto(e.correo), '</CorreoElectronico></Emisor>')
      INTO v_actividad, v_emisor
      FROM a07_emisor e;
    DROP TEMPORARY TABLE IF EXISTS a07_emisor;

    SELECT IFNULL(f.fecha_emision, f.fecha_creacion),
           IF(f.identificacion_cliente = '', '',
              CONCAT('<Receptor><Nombre>', a07_xml_texto(f.cliente), '</Nombre><Identificacion><Tipo>', f.id_tipo_identificacion,
                     '</Tipo><Numero>', f.identificacion_cliente, '</Numero></Identificacion>',
                     IF(f.correos = '', '', CONCAT('<CorreoElectronico>', a07_xml_texto(SUBSTRING_INDEX(REPLACE(f.correos, ';', ','), ',', 1)),
                                                   '</CorreoElectronico>')),
                     '</Receptor>')),
           CONCAT('<CondicionVenta>', f.id_condicion_venta, '</CondicionVenta>',
                  IF(f.id_condicion_venta = '02', CONCAT('<PlazoCredito>', DATEDIFF(a01_vence_plazo(IFNULL(f.fecha_emision, f.fecha_creacion), f.plazo_credito),
                                                                          IFNULL(f.fecha_emision, f.fecha_creacion)), '</PlazoCredito>'), ''),
                  '<MedioPago>', f.id_medio_pago, '</MedioPago>'),
           CONCAT('<ResumenFactura><CodigoTipoMoneda><CodigoMoneda>', f.id_moneda, '</CodigoMoneda><TipoCambio>',
                  ROUND(f.tipo_cambio, 5), '</TipoCambio></CodigoTipoMoneda>',
                  '<TotalMercanciasGravadas>', ROUND(IFNULL(SUM(IF(d.exento = '0' AND d.exonerado = 0 AND d.tarifa_impuesto > 0, d.monto_total, 0)), 0), 5), '</TotalMercanciasGravadas>',
                  '<TotalMercanciasExentas>', ROUND(IFNULL(SUM(IF(d.exento = '1' OR d.tarifa_impuesto = 0, d.monto_total, 0)), 0), 5), '</TotalMercanciasExentas>',
                  '<TotalMercExonerada>', ROUND(IFNULL(SUM(IF(d.exento = '0' AND d.exonerado = 1 AND d.tarifa_impuesto > 0, d.monto_total, 0)), 0), 5), '</TotalMercExonerada>',
                  '<TotalVenta>', ROUND(IFNULL(SUM(d.monto_total), 0), 5), '</TotalVenta>',
                  '<TotalDescuentos>', ROUND(IFNULL(SUM(d.monto_descuento), 0), 5), '</TotalDescuentos>',
                  '<TotalVentaNeta>', ROUND(IFNULL(SUM(d.subtotal), 0), 5), '</TotalVentaNeta>',
                  '<TotalImpuesto>', ROUND(IFNULL(SUM(d.monto_impuesto), 0), 5), '</TotalImpuesto>',
                  '<TotalComprobante>', ROUND(IFNULL(SUM(d.monto_total_linea), 0), 5), '</TotalComprobante></ResumenFactura>')
      INTO v_fecha, v_receptor, v_condiciones, v_resumen
      FROM facturas_pv f
      LEFT JOIN detalle_facturas_pv d ON d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.id_facturaPV = p_id_facturaPV
     GROUP BY f.id_facturaPV;

    SELECT GROUP_CONCAT(CONCAT('<LineaDetalle><NumeroLinea>', d.linea, '</NumeroLinea>',
                  IF(d.codigo_cabys = '', '', CONCAT('<Codigo>', d.codigo_cabys, '</Codigo>')),
                  '<CodigoComercial><Tipo>04</Tipo><Codigo>', a07_xml_texto(d.codigo_producto), '</Codigo></CodigoComercial>',
                  '<Cantidad>', d.cantidad, '</Cantidad><UnidadMedida>', a07_xml_texto(d.unidad), '</UnidadMedida>',
                  '<Detalle>', a07_xml_texto(d.descripcion_producto), '</Detalle>',
                  '<PrecioUnitario>', ROUND(d.precio_unitario, 5), '</PrecioUnitario><MontoTotal>', ROUND(d.monto_total, 5), '</MontoTotal>',
                  IF(d.monto_descuento > 0, CONCAT('<Descuento><MontoDescuento>', ROUND(d.monto_descuento, 5),
                                                   '</MontoDescuento><NaturalezaDescuento>Descuento comercial</NaturalezaDescuento></Descuento>'), ''),
                  '<SubTotal>', ROUND(d.subtotal, 5), '</SubTotal>',
                  IF(d.exento = '1' OR d.codigo_tarifa_iva = '', '',
                     CONCAT('<Impuesto><Codigo>01</Codigo><CodigoTarifa>', d.codigo_tarifa_iva, '</CodigoTarifa><Tarifa>', d.tarifa_impuesto,
                            '</Tarifa><Monto>', ROUND(d.monto_impuesto + d.monto_exonerado, 5), '</Monto>',
                            IF(d.exonerado = 1, CONCAT('<Exoneracion><TipoDocumento>', d.exoneracion_tipo, '</TipoDocumento><NumeroDocumento>',
                                                       a07_xml_texto(d.exoneracion_autorizacion), '</NumeroDocumento><NombreInstitucion>',
                                                       a07_xml_texto(d.exoneracion_institucion), '</NombreInstitucion><FechaEmision>',
                                                       d.exoneracion_fecha, '</FechaEmision><PorcentajeExoneracion>', d.exoneracion_porcentaje,
                                                       '</PorcentajeExoneracion><MontoExoneracion>', ROUND(d.monto_exonerado, 5),
                                                       '</MontoExoneracion></Exoneracion>'), ''),
                            '</Impuesto><ImpuestoNeto>', ROUND(d.monto_impuesto, 5), '</ImpuestoNeto>')),
                  '<MontoTotalLinea>', ROUND(d.monto_total_linea, 5), '</MontoTotalLinea></LineaDetalle>') ORDER BY d.linea SEPARATOR '')
      INTO v_lineas
      FROM detalle_facturas_pv d
     WHERE d.id_cliente_ws = p_id_cliente_ws AND d.id_facturaPV = p_id_facturaPV;

    SET p_xml = CONCAT('<?xml version="1.0" encoding="utf-8"?><', v_raiz,
                       ' xmlns="https://cdn.comprobanteselectronicos.go.cr/xml-schemas/v4.3/', LCASE(LEFT(v_raiz, 1)), SUBSTRING(v_raiz, 2), '">',
                       '<Clave>', p_clave, '</Clave><CodigoActividad>', IFNULL(v_actividad, ''), '</CodigoActividad>',
                       '<NumeroConsecutivo>', p_consecutivo, '</NumeroConsecutivo>',
                       '<FechaEmision>', DATE_FORMAT(IFNULL(v_fecha, NOW()), '%Y-%m-%dT%H:%i:%s-06:00'), '</FechaEmision>',
                       IFNULL(v_emisor, ''), IFNULL(v_receptor, ''), IFNULL(v_condiciones, ''),
                       '<DetalleServicio>', IFNULL(v_lineas, ''), '</DetalleServicio>', IFNULL(v_resumen, ''),
                       '</', v_raiz, '>');
END $$

-- Gives an invoice's electronic document (01 factura, 04 tiquete) its consecutive number and key,
-- builds its XML and hands it to the tax authority (A18's hacienda_recibir), writing the key on the
-- invoice; a document already sent answers its key and state. Other document types get their
-- number and key here and are handed over with the data this area knows of them. Answers Clave
-- and Estado (RECIBIDO while the authority has not judged it).
DROP PROCEDURE IF EXISTS ObtenerClaveFacturaYEstado $$
CREATE PROCEDURE ObtenerClaveFacturaYEstado(IN p_id_cliente_ws INT, IN p_id_documento VARCHAR(30), IN p_tipo_documento VARCHAR(2),
    IN p_sucursal VARCHAR(5), IN p_terminal VARCHAR(10), IN p_rec_no_doc VARCHAR(50), IN p_rec_tipo_doc VARCHAR(5),
    IN p_correos VARCHAR(1000), IN p_emisor LONGTEXT, IN p_nombre_receptor VARCHAR(300), IN p_zona_horaria VARCHAR(100),
    IN p_usuario VARCHAR(50))
proc: BEGIN
    DECLARE v_clave VARCHAR(50);
    DECLARE v_estado VARCHAR(20);
    DECLARE v_numero BIGINT;
    DECLARE v_sucursal VARCHAR(3);
    DECLARE v_terminal VARCHAR(5);
    DECLARE v_consecutivo VARCHAR(20);
    DECLARE v_cedula VARCHAR(20);
    DECLARE v_xml MEDIUMTEXT DEFAULT '';

    SELECT clave, estado INTO v_clave, v_estado FROM hacienda_documentos
     WHERE id_cliente_ws = p_id_cliente_ws AND id_tipo_documento = p_tipo_documento AND id_documentoPV = p_id_documento
     ORDER BY fecha_envio DESC, id_envio DESC LIMIT 1;
    IF v_clave IS NOT NULL THEN
        SELECT v_clave AS Clave, IF(v_estado = 'PENDIENTE', 'RECIBIDO', v_estado) AS Estado;
        LEAVE proc;
    END IF;
    IF p_tipo_documento IN ('01', '04') AND NOT EXISTS (SELECT 1 FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws
                                                          AND id_facturaPV = p_id_documento AND estado = 'GUARDADA') THEN
        SELECT '' AS Clave, 'ERROR' AS Estado;
        LEAVE proc;
    END IF;

    SET v_sucursal = LPAD(RIGHT(IFNULL(NULLIF(p_sucursal, ''), '1'), 3), 3, '0');
    SET v_terminal = LPAD(RIGHT(IFNULL(NULLIF(p_terminal, ''), '1'), 5), 5, '0');
    INSERT INTO consecutivos_hacienda (id_cliente_ws, tipo_documento, sucursal, nro_terminal, ultimo)
    VALUES (p_id_cliente_ws, p_tipo_documento, v_sucursal, v_terminal, 1)
    ON DUPLICATE KEY UPDATE ultimo = ultimo + 1;
    SELECT ultimo INTO v_numero FROM consecutivos_hacienda
     WHERE id_cliente_ws = p_id_cliente_ws AND tipo_documento = p_tipo_documento AND sucursal = v_sucursal AND nro_terminal = v_terminal;
    SET v_consecutivo = CONCAT(v_sucursal, v_terminal, p_tipo_documento, LPAD(v_numero, 10, '0'));
    SELECT identificacion INTO v_cedula FROM clientes_ws WHERE id_cliente_ws = p_id_cliente_ws;
    SET v_clave = CONCAT('506', DATE_FORMAT(NOW(), '%d%m%y'), LPAD(IFNULL(v_cedula, ''), 12, '0'), v_consecutivo, '1',
                         LPAD(FLOOR(RAND() * 100000000), 8, '0'));

    IF p_tipo_documento IN ('01', '04') THEN
        CALL a07_xml_factura(p_id_cliente_ws, CAST(p_id_documento AS UNSIGNED), p_tipo_documento, v_clave, v_consecutivo, v_xml);
        UPDATE facturas_pv SET consecutivoMH = v_clave, correos = IFNULL(NULLIF(p_correos, ''), correos)
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_documento;
    ELSE
        SET v_xml = CONCAT('<?xml version="1.0" encoding="utf-8"?><Documento><Clave>', v_clave, '</Clave><NumeroConsecutivo>',
                           v_consecutivo, '</NumeroConsecutivo><FechaEmision>', DATE_FORMAT(NOW(), '%Y-%m-%dT%H:%i:%s-06:00'),
                           '</FechaEmision><Emisor><Identificacion><Numero>', IFNULL(v_cedula, ''),
                           '</Numero></Identificacion></Emisor></Documento>');
    END IF;
    CALL hacienda_recibir(p_id_cliente_ws, CAST(p_id_documento AS UNSIGNED), p_tipo_documento, v_clave, v_consecutivo, v_xml,
                          p_correos, p_nombre_receptor, p_usuario, v_estado);
    SELECT v_clave AS Clave, IF(v_estado = 'PENDIENTE', 'RECIBIDO', v_estado) AS Estado;
END $$

-- Processes the document with this key at the tax authority: it judges it (hacienda_consultar).
DROP PROCEDURE IF EXISTS a07_procesar_documento $$
CREATE PROCEDURE a07_procesar_documento(IN p_id_cliente_ws INT, IN p_id_documento VARCHAR(30), IN p_tipo_documento VARCHAR(2),
    INOUT p_clave VARCHAR(50), OUT p_estado VARCHAR(20))
BEGIN
    DECLARE v_detalle VARCHAR(1000);
    IF IFNULL(p_clave, '') = '' THEN
        SELECT clave INTO p_clave FROM hacienda_documentos
         WHERE id_cliente_ws = p_id_cliente_ws AND id_documentoPV = p_id_documento AND id_tipo_documento = p_tipo_documento
         ORDER BY fecha_envio DESC LIMIT 1;
    END IF;
    CALL hacienda_consultar(p_id_cliente_ws, IFNULL(p_clave, ''), '', p_estado, v_detalle);
END $$

-- The key and the state the tax authority gives the document once processed (Clave, Estado).
DROP PROCEDURE IF EXISTS ProcesarDocHaciendaSF $$
CREATE PROCEDURE ProcesarDocHaciendaSF(IN p_id_cliente_ws INT, IN p_id_documento VARCHAR(30), IN p_tipo_documento VARCHAR(2),
    IN p_sucursal VARCHAR(5), IN p_terminal VARCHAR(10), IN p_rec_no_doc VARCHAR(50), IN p_rec_tipo_doc VARCHAR(5),
    IN p_correos VARCHAR(1000), IN p_nombre_receptor VARCHAR(300), IN p_clave VARCHAR(50), IN p_zona_horaria VARCHAR(100),
    IN p_usuario VARCHAR(50), IN p_is_nuevo TINYINT)
BEGIN
    DECLARE v_clave VARCHAR(50) DEFAULT p_clave;
    DECLARE v_estado VARCHAR(20);
    CALL a07_procesar_documento(p_id_cliente_ws, p_id_documento, p_tipo_documento, v_clave, v_estado);
    SELECT IFNULL(v_clave, '') AS Clave, v_estado AS Estado;
END $$

-- The same, for the program's call that does not wait for the answer.
DROP PROCEDURE IF EXISTS ProcesarDocHaciendaSFAsync $$
CREATE PROCEDURE ProcesarDocHaciendaSFAsync(IN p_id_cliente_ws INT, IN p_id_documento VARCHAR(30), IN p_tipo_documento VARCHAR(2),
    IN p_sucursal VARCHAR(5), IN p_terminal VARCHAR(10), IN p_rec_no_doc VARCHAR(50), IN p_rec_tipo_doc VARCHAR(5),
    IN p_correos VARCHAR(1000), IN p_nombre_receptor VARCHAR(300), IN p_clave VARCHAR(50), IN p_zona_horaria VARCHAR(100),
    IN p_usuario VARCHAR(50), IN p_is_nuevo TINYINT)
BEGIN
    CALL ProcesarDocHaciendaSF(p_id_cliente_ws, p_id_documento, p_tipo_documento, p_sucursal, p_terminal, p_rec_no_doc,
                               p_rec_tipo_doc, p_correos, p_nombre_receptor, p_clave, p_zona_horaria, p_usuario, p_is_nuevo);
END $$

-- Keeps the addresses a document goes to (on the invoice, and on what the tax authority holds).
DROP PROCEDURE IF EXISTS ActualizaCorreoDocumento $$
CREATE PROCEDURE ActualizaCorreoDocumento(IN p_id_cliente_ws INT, IN p_documento INT, IN p_correos VARCHAR(1000),
    IN p_tipo_documento VARCHAR(2), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_filas INT DEFAULT 0;
    IF p_tipo_documento IN ('01', '04') THEN
        UPDATE facturas_pv SET correos = IFNULL(p_correos, ''), fecha_modifica = NOW()
         WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_documento;
        SET v_filas = (SELECT COUNT(*) FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_documento);
    END IF;
    UPDATE hacienda_documentos SET correos = IFNULL(p_correos, '')
     WHERE id_cliente_ws = p_id_cliente_ws AND id_documentoPV = p_documento AND id_tipo_documento = p_tipo_documento;
    SET v_filas = v_filas + ROW_COUNT();
    SELECT v_filas > 0 AS actualizado;
END $$

-- The tax authority's exemption registry: status 1 valid (with its data), 0 not valid (unknown
-- number, another taxpayer's, or expired), with the message to show.
DROP PROCEDURE IF EXISTS ValidarExoneracion $$
CREATE PROCEDURE ValidarExoneracion(IN p_cedula VARCHAR(20), IN p_codigo VARCHAR(100))
BEGIN
    DECLARE v_ident VARCHAR(20);
    DECLARE v_tipo VARCHAR(2);
    DECLARE v_inst VARCHAR(300);
    DECLARE v_pct INT;
    DECLARE v_emision DATETIME;
    DECLARE v_vence DATETIME;
    SELECT identificacion, tipo_documento, nombre_institucion, porcentaje_exoneracion, fecha_emision, fecha_vencimiento
      INTO v_ident, v_tipo, v_inst, v_pct, v_emision, v_vence
      FROM exoneraciones_hacienda WHERE numero_documento = UPPER(TRIM(p_codigo));
    IF v_ident IS NULL THEN
        SELECT '0' AS status, CONCAT('La autorización ', IFNULL(p_codigo, ''), ' no existe en Hacienda.') AS mensaje;
    ELSEIF v_ident <> p_cedula THEN
        SELECT '0' AS status, CONCAT('La autorización ', p_codigo, ' no pertenece al cliente ', IFNULL(p_cedula, ''), '.') AS mensaje;
    ELSEIF v_vence < NOW() THEN
        SELECT '0' AS status, CONCAT('La autorización ', p_codigo, ' venció el ', DATE_FORMAT(v_vence, '%d/%m/%Y'), '.') AS mensaje;
    ELSE
        SELECT '1' AS status, CONCAT('Exoneración válida: ', v_pct, '% hasta el ', DATE_FORMAT(v_vence, '%d/%m/%Y'), '.') AS mensaje,
               DATE_FORMAT(v_emision, '%Y-%m-%dT%H:%i:%s') AS fechaEmision, v_inst AS nombreInstitucion, v_tipo AS tipoDocumento,
               CAST(v_pct AS CHAR) AS porcentajeExoneracion;
    END IF;
END $$

DROP PROCEDURE IF EXISTS SelectTiposExoneraciones $$
CREATE PROCEDURE SelectTiposExoneraciones()
BEGIN
    SELECT codigo, descripcion FROM tipos_exoneraciones ORDER BY codigo;
END $$

-- ---------------------------------------------------------------------------------------------
-- Mails and PayPal.
-- ---------------------------------------------------------------------------------------------

-- Sends a document by mail with its XML and the tax authority's answer: the same as A18's
-- EnviarCorreo (the report name only names the printed layout).
DROP PROCEDURE IF EXISTS NotificationMail $$
CREATE PROCEDURE NotificationMail(IN p_tipo_documento VARCHAR(2), IN p_correos VARCHAR(1000), IN p_id_documento VARCHAR(30),
    IN p_xml_documento LONGTEXT, IN p_xml_hacienda LONGTEXT, IN p_consecutivo VARCHAR(60), IN p_fecha VARCHAR(50),
    IN p_estado VARCHAR(20), IN p_clave VARCHAR(60), IN p_emisor LONGTEXT, IN p_nombre_receptor VARCHAR(300),
    IN p_nombre_reporte VARCHAR(100), IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    CALL EnviarCorreo(p_tipo_documento, p_correos, p_id_documento, p_xml_documento, p_xml_hacienda, p_consecutivo, p_fecha,
                      p_estado, p_clave, p_emisor, p_nombre_receptor, p_id_cliente_ws, p_usuario, p_zona_horaria);
END $$

-- Records the mail of a document of a company without the tax authority (simplified regime).
DROP PROCEDURE IF EXISTS NotificationMailSimplificado $$
CREATE PROCEDURE NotificationMailSimplificado(IN p_tipo_documento VARCHAR(2), IN p_correos VARCHAR(1000), IN p_id_documento VARCHAR(30),
    IN p_consecutivo VARCHAR(60), IN p_fecha VARCHAR(50), IN p_emisor LONGTEXT, IN p_nombre_receptor VARCHAR(300),
    IN p_nombre_reporte VARCHAR(100), IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF TRIM(IFNULL(p_correos, '')) = '' OR IFNULL(p_correos, '') NOT LIKE '%@%' THEN
        SELECT FALSE AS enviado;
    ELSE
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (p_id_cliente_ws, CONCAT('DOCUMENTO_SIMPLIFICADO_', IFNULL(p_tipo_documento, '')), p_correos,
                CONCAT('Documento ', IFNULL(p_consecutivo, ''), ' de ', IFNULL(JSON_VALUE(p_emisor, '$[0].nombre_comercial_cliente'), '')),
                IFNULL(p_nombre_receptor, ''),
                CONCAT('Documento: ', IFNULL(p_id_documento, ''), '\nFecha: ', IFNULL(p_fecha, ''), '\nReporte: ', IFNULL(p_nombre_reporte, '')),
                NOW());
        SELECT TRUE AS enviado;
    END IF;
END $$

-- Creates a PayPal payment link for an amount of an invoice and answers its address.
DROP PROCEDURE IF EXISTS PaypalGenerarUrlPago $$
CREATE PROCEDURE PaypalGenerarUrlPago(IN p_base_url VARCHAR(200), IN p_moneda VARCHAR(5), IN p_amount VARCHAR(50),
    IN p_plataforma VARCHAR(20), IN p_metodo VARCHAR(20), IN p_id_cliente_ws INT, IN p_id_factura INT, IN p_cedula VARCHAR(20),
    IN p_nro_contrato INT, IN p_ids_entradas VARCHAR(200), IN p_url_return VARCHAR(500), IN p_parameter_return VARCHAR(100),
    IN p_value_parameter_return VARCHAR(100), IN p_nombre_portal VARCHAR(100), IN p_datos_adicionales VARCHAR(1000))
BEGIN
    DECLARE v_id INT;
    INSERT INTO links_pago (id_cliente_ws, id_factura, moneda, monto, plataforma, metodo_pago, cedula_cliente, correo_comercio,
                            datos_adicionales, fecha)
    VALUES (p_id_cliente_ws, p_id_factura, IFNULL(p_moneda, ''), CAST(REPLACE(IFNULL(p_amount, '0'), ',', '') AS DECIMAL(18,5)),
            IFNULL(p_plataforma, ''), IFNULL(p_metodo, ''), IFNULL(p_cedula, ''), IFNULL(p_base_url, ''),
            IFNULL(p_datos_adicionales, ''), NOW());
    SET v_id = LAST_INSERT_ID();
    UPDATE links_pago SET url = CONCAT('http://127.0.0.1/pagos/', p_metodo, '/', v_id) WHERE id_link = v_id;
    SELECT url FROM links_pago WHERE id_link = v_id;
END $$

-- Records the mail carrying a payment link (and its QR).
DROP PROCEDURE IF EXISTS PaypalEnviarQrLinkPagoMail $$
CREATE PROCEDURE PaypalEnviarQrLinkPagoMail(IN p_link VARCHAR(500), IN p_amount VARCHAR(50), IN p_nombre_cliente VARCHAR(300),
    IN p_detalles VARCHAR(1000), IN p_mail VARCHAR(1000), IN p_asunto VARCHAR(500))
BEGIN
    DECLARE v_id_cliente_ws INT;
    SELECT id_cliente_ws INTO v_id_cliente_ws FROM links_pago WHERE url = p_link LIMIT 1;
    IF v_id_cliente_ws IS NULL OR IFNULL(p_mail, '') NOT LIKE '%@%' THEN
        SELECT FALSE AS enviado;
    ELSE
        INSERT INTO correos_enviados (id_cliente_ws, tipo, destinatarios, asunto, nombre_receptor, cuerpo, fecha)
        VALUES (v_id_cliente_ws, 'LINK_PAGO', p_mail, IFNULL(p_asunto, ''), IFNULL(p_nombre_cliente, ''),
                CONCAT(IFNULL(p_detalles, ''), '\nMonto: ', IFNULL(p_amount, ''), '\nLink: ', p_link, '\n(QR del link adjunto)'), NOW());
        SELECT TRUE AS enviado;
    END IF;
END $$

-- PayPal's notice that a link was paid: records the payment on its invoice.
DROP PROCEDURE IF EXISTS ProcesarPagoPaypal $$
CREATE PROCEDURE ProcesarPagoPaypal(IN p_id_pago VARCHAR(50), IN p_amount VARCHAR(50), IN p_id_externo VARCHAR(100),
    IN p_zona_horaria VARCHAR(100))
proc: BEGIN
    DECLARE v_id_cliente_ws INT;
    DECLARE v_factura INT;
    DECLARE v_estado VARCHAR(20);
    DECLARE v_monto DECIMAL(18,5);
    DECLARE v_pendiente DECIMAL(18,5);
    SELECT id_cliente_ws, id_factura, estado INTO v_id_cliente_ws, v_factura, v_estado FROM links_pago WHERE id_link = p_id_pago;
    SET v_monto = CAST(REPLACE(IFNULL(p_amount, '0'), ',', '') AS DECIMAL(18,5));
    IF v_factura IS NULL OR v_estado <> 'PENDIENTE' OR v_monto <= 0 THEN
        SELECT FALSE AS procesado; LEAVE proc;
    END IF;
    SET v_pendiente = a07_pendiente_factura(v_id_cliente_ws, v_factura);
    IF ROUND(v_monto, 2) > v_pendiente THEN
        SELECT FALSE AS procesado; LEAVE proc;
    END IF;
    INSERT INTO pagos_facturas_pv (id_cliente_ws, id_facturaPV, nom_formaPago, monto, monto_pendiente, id_moneda, tipo_cambio,
                                   observaciones, sucursal, nro_terminal, nom_localizacion, usuario, fecha)
    SELECT f.id_cliente_ws, f.id_facturaPV, 'Paypal', ROUND(v_monto, 2), v_pendiente - ROUND(v_monto, 2), f.id_moneda, f.tipo_cambio,
           CONCAT('PAYPAL ', IFNULL(p_id_externo, '')), f.sucursal, f.nro_terminal, f.nom_localizacion, 'PAYPAL', NOW()
      FROM facturas_pv f WHERE f.id_cliente_ws = v_id_cliente_ws AND f.id_facturaPV = v_factura;
    UPDATE links_pago SET estado = 'PAGADO', id_externo = IFNULL(p_id_externo, ''), monto_pagado = v_monto, fecha_pago = NOW()
     WHERE id_link = p_id_pago;
    SELECT TRUE AS procesado;
END $$

-- What is pending on the invoice once a payment of this form newer than ultimoPagoId came in;
-- '' while none has.
DROP PROCEDURE IF EXISTS ConsultarEstadoPago $$
CREATE PROCEDURE ConsultarEstadoPago(IN p_id_cliente_ws INT, IN p_id_facturaPV INT, IN p_monto VARCHAR(50), IN p_forma_pago VARCHAR(100),
    IN p_ultimo_pago_id INT)
BEGIN
    IF EXISTS (SELECT 1 FROM pagos_facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND id_facturaPV = p_id_facturaPV
                AND id_pago > IFNULL(p_ultimo_pago_id, 0) AND nom_formaPago = p_forma_pago AND monto > 0) THEN
        SELECT CAST(a07_pendiente_factura(p_id_cliente_ws, p_id_facturaPV) AS CHAR) AS pendiente;
    ELSE
        SELECT '' AS pendiente;
    END IF;
END $$

-- ---------------------------------------------------------------------------------------------
-- Lists of areas A01/A04 that the sale screens fill their combos with. No other file defines them
-- yet; CREATE PROCEDURE IF NOT EXISTS leaves in place any version another file (loaded earlier, or
-- later with DROP and CREATE) defines.
-- ---------------------------------------------------------------------------------------------

CREATE PROCEDURE IF NOT EXISTS SelectCondicionVentas()
BEGIN
    SELECT id_condicion_venta, condicion_venta FROM condiciones_venta WHERE activo = 1 ORDER BY id_condicion_venta;
END $$

CREATE PROCEDURE IF NOT EXISTS SelectMediosPagos()
BEGIN
    SELECT id_medio_pago, medio_pago FROM medios_pago WHERE activo = 1 ORDER BY id_medio_pago;
END $$

CREATE PROCEDURE IF NOT EXISTS SelectMonedas()
BEGIN
    SELECT id_moneda, nombre_moneda, simbolo FROM monedas WHERE activo = 1 ORDER BY id_moneda;
END $$

-- The credit terms in months (0 = none).
CREATE PROCEDURE IF NOT EXISTS SelectPlazoCredito()
BEGIN
    SELECT '0' AS Codigo, 'No aplica' AS Descripcion
    UNION ALL SELECT CAST(n AS CHAR), CONCAT(n, IF(n = 1, ' mes', ' meses'))
      FROM (SELECT 1 AS n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6
            UNION ALL SELECT 7 UNION ALL SELECT 8 UNION ALL SELECT 9 UNION ALL SELECT 10 UNION ALL SELECT 11 UNION ALL SELECT 12
            UNION ALL SELECT 18 UNION ALL SELECT 24 UNION ALL SELECT 48) m;
END $$

-- The economic activities of the company ('S'): its own activity code with the tax authority's
-- description.
CREATE PROCEDURE IF NOT EXISTS SelectActividadesCliente(IN p_id_cliente_ws INT, IN p_id_tipo_identificacion VARCHAR(5),
    IN p_identificacion VARCHAR(20), IN p_es_cliente_fentabex VARCHAR(1))
BEGIN
    SELECT c.codigo_actividad AS `Código Actividad`, IFNULL(t.descripcion_actividad, c.codigo_actividad) AS Actividad
      FROM clientes_ws c LEFT JOIN tipos_actividades t ON t.id_tipo_actividad = c.codigo_actividad
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.codigo_actividad NOT IN ('', '0');
END $$

-- The active payment accounts of the company (Codigo is what a payment records as its form).
CREATE PROCEDURE IF NOT EXISTS SelectCuentasFormasdePagoActivas(IN p_id_cliente_ws INT)
BEGIN
    SELECT '-' AS Codigo, 'Seleccione' AS `Forma de pago`, '' AS Observaciones, '' AS id_medio_pago, '' AS medio_pago
    UNION ALL
    SELECT f.nom_formaPago, f.nom_formaPago, f.observaciones, f.medio_pago, IFNULL(m.medio_pago, '')
      FROM cuentas_formas_pago f LEFT JOIN medios_pago m ON m.id_medio_pago = f.medio_pago
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.activo = 1;
END $$

DELIMITER ;
