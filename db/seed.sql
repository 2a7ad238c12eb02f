-- Seed rows the start needs: the log-in user (LDAP uid tecnico, see ldap.ldif), his permissions
-- and one project he may see beside one he may not.
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (1, 'Tecnico', 'Prueba', 'Tecnico Prueba', 'tecnico@empresa.example');
INSERT INTO gstpr_permisos_empleado (usuario, permiso) VALUES (1, 'accesos_datos_restringidos_produccion');
INSERT INTO asuntos (id_asunto, asunto, estado_asunto_libro, id_delegacion_libro_asuntos) VALUES (1, 'OBRA-PRUEBA', 'Abierto', 1), (2, 'OBRA-AJENA', 'Abierto', 1);
INSERT INTO gstpr_prod_contrato_cliente (id_asunto, id_cliente, obra_generica, contrato) VALUES (1, 1, 1, 'C-0001'), (2, 1, 1, 'C-0002');
INSERT INTO gstpr_permisos_asunto (usuario, delegacion, asunto) VALUES (1, 0, 1);

-- NOT_Cliente and Subcontratas_Mantenimiento: look-up rows their Load binds to its combos (subasunto,
-- classification, OT type, supervisor with its executor code, activity type, OT; position, with
-- 5 = scaffold assembly and 7 = crane as FormatoDatosAlbaran reads them, and expense identifier).
INSERT INTO subasuntos (id_asunto, subasunto, nombre_subasunto) VALUES (1, '01', 'General');
INSERT INTO gstpr_prod_clasificaciones_basicas (elemento, id_clasificacion, id_cliente, orden, titulo) VALUES
  ('Mantenimiento', 14, NULL, '1', 'Clasificacion'), ('Obra', 15, NULL, '2', 'Clasificacion');
INSERT INTO gstpr_prod_tipo_not (id_cliente, tipo_not) VALUES (1, 'Correctivo'), (1, 'Preventivo');
INSERT INTO gstpr_prod_supervisores (cod_empleado, cod_supervisor, ejecutante, id_cliente, supervisor) VALUES
  (1, 'SUP-01', 'M40', 1, 'Tecnico Prueba');
INSERT INTO gstpr_prod_tipo_actividad_cliente (id_cliente, num_linea, tipo_Actividad_cliente) VALUES
  (1, '1', 'Mecánica'), (1, '2', 'Eléctrica');
INSERT INTO gstpr_prod_not (n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion) VALUES
  ('OT-001', 1, 'OT-001-1', '2026-01-12', 1, 'C-0001', 1, 'Revisión de líneas');
INSERT IGNORE INTO murano.murano_agrupaciones (id_agrupacion, nombre) VALUES (1, 'Transportes'), (5, 'Montaje de andamios'), (7, 'Grúa');
INSERT INTO gstpr_mnto_posicion_gastos (id_identificador, identificador, fecha_crear) VALUES (1, 'ID-001', '2026-01-12 08:00:00');
-- HomologacionSoldador and ControlMateriales: look-up rows their Load binds to its combos (branch,
-- WPS with its test-piece material, joint type and design, PQR, laboratory) and the contract that
-- lists the log-in employee among the welders and requesters of the day.
INSERT IGNORE INTO delegaciones (id_delegacion, delegacion, id_empresa) VALUES (1, 'Central', 1);
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES (1, 1, '2020-01-01');
INSERT IGNORE INTO gstpr_calidad_homol_probetas (id_probetas, material, probeta_material) VALUES (1, 'Acero al carbono', 'P1');
INSERT INTO gstpr_calidad_homol_tipounion (id_tipo_union_homologacion, nombre_tipo_union) VALUES (1, 'A tope');
INSERT INTO `gstpr_calidad_homol_diseño` (id_diseno_homologacion, diseno) VALUES (1, 'Chaflán en V');
INSERT IGNORE INTO gstpr_calidad_wps (id_wps, procedimiento, n_P_y_grupo, n_P_y_grupo_2, varilla, electrodo, tipounion, disenounion, espesor1, espesor2, e_todos) VALUES
  (1, 'WPS-001', 1, 1, 'SI', 'SI', 1, 1, 3.00, 12.00, '0');
INSERT IGNORE INTO gstpr_calidad_homol_pqr (id_pqr, pqr) VALUES (1, 'PQR-001');
INSERT IGNORE INTO gstpr_calidad_laboratorios (id_laboratorio, laboratorio) VALUES (1, 'Laboratorio de ensayos');
-- NorlalorWeldingBook and ParDeApriete: one isometric of project 1 with three joints (the third
-- flanged, joint type 15, the type ParDeApriete lists), the test types its quality buttons and grid
-- read (11 = Par de apriete), a work zone and a material, and the document types 1 (isometric),
-- 2 (laboratory report) and 7 (heat) its upload, viewer and download buttons look up.
INSERT INTO gstpr_calidad_documentacion (id_tabla_documentacion, tabla, campo_id, campo_nombre, id_tipo_fichero) VALUES
  (1, 'gstpr_iso_isometricos', 'id_isometrico', 'cod_isometrico', 1), (2, 'gstpr_iso_informe', 'id_informe', 'informe', 1),
  (7, 'gstpr_calidad_coladas', 'id_colada', 'colada', 1);
INSERT INTO gstpr_calidad_tipos_ensayos (id_ensayo, nombre_ensayo, mostrar_siempre, orden) VALUES
  (1, 'RxATT', 1, 1), (2, 'L.P. Final', 1, 2), (3, 'US', 1, 3), (4, 'P.M.', 1, 4), (5, 'Trat. Term.', 0, 5), (6, 'Durezas', 0, 6),
  (7, 'I.P.M.', 0, 7), (8, 'Ferrita', 0, 8), (9, 'Ens. de Fugas', 0, 9), (10, 'Prueba Hidraulica', 0, 10), (11, 'Par de apriete', 1, 11),
  (12, 'Prueba Neumatica', 0, 12), (13, 'Espesores', 0, 13), (14, 'Rech.', 0, 14), (15, 'RxDTT', 0, 15), (16, 'Visual', 0, 16),
  (17, 'L.P. Bisel', 0, 17), (18, 'L.P. Raiz', 0, 18);
INSERT INTO gstpr_iso_zonas_trabajo (id_zona_trabajo, zona_trabajo) VALUES (1, 'Taller');
INSERT IGNORE INTO gstpr_iso_material (id_material, id_material_end, material) VALUES (1, 1, 'Acero al carbono');
INSERT IGNORE INTO gstpr_iso_isometricos (id_isometrico, cod_isometrico, id_asunto, id_diametro, fecha_creacion) VALUES
  (501, 'ISO-001', 1, 1, '2026-01-12 08:00:00');
INSERT INTO gstpr_iso_revision (id_isometrico, revision, fecha_revision, observaciones) VALUES (501, 0, '2026-01-12 08:00:00', 'Emisión inicial');
INSERT IGNORE INTO gstpr_iso_union (id_union, cod_union, id_isometrico, id_tipo_union, id_diametro, id_material, id_zona_trabajo, fecha_creacion) VALUES
  (501, '1', 501, 1, 1, 1, 1, '2026-01-12 08:00:00'), (502, '2', 501, 1, 1, 1, 1, '2026-01-12 08:00:00'),
  (503, '3', 501, 15, 2, 1, 1, '2026-01-12 08:00:00');
-- Isometrico: look-up rows its Load and first tab visits read. Load copies the first diameter into
-- ComboBox19 (an empty list throws) and selects obra 1 of the contracts above; the organisation-chart
-- page pre-checks department 1 (production) beside 2 (quality); joint types 1-9 and 11-15 carry the
-- captions of the group boxes of the NDT-percentage page, which the code matches by text.
INSERT IGNORE INTO gstpr_prod_obra_generica (id_obra_generica, obra_generica) VALUES (1, 'OBRA GENERICA PRUEBA');
INSERT IGNORE INTO gstpr_iso_diametros (id_diametro, diametro_centesimal, diametro_pulgadas, placas) VALUES
  (1, 2.00, 2.00, '1'), (2, 4.00, 4.00, '2'), (3, 6.00, 6.00, '3');
INSERT IGNORE INTO gstpr_departamentos (id_departamento, departamento) VALUES (1, 'Producción'), (2, 'Calidad');
INSERT IGNORE INTO gstpr_iso_tipo_union (id_tipo_union, tipo_union) VALUES
  (1, 'Unión tipo 1'), (2, 'Unión tipo 2'), (3, 'Unión tipo 3'), (4, 'Unión tipo 4'), (5, 'Unión tipo 5'),
  (6, 'Unión tipo 6'), (7, 'Unión tipo 7'), (8, 'Unión tipo 8'), (9, 'Unión tipo 9'), (11, 'Unión tipo 11'),
  (12, 'Unión tipo 12'), (13, 'Unión tipo 13'), (14, 'Unión tipo 14'), (15, 'Unión tipo 15');
-- Issue 11, Form_Produccion (with Cybenor and Tipo_mo_solvirel): employees with an open contract
-- (1101 and 1102 classified for obra genérica 1, 1103 not yet, so choosing him opens
-- Tipo_mo_solvirel), the client's categories (one indirect), the Solvirel labour types, the hour
-- types 1-17 the hours entry resolves to, a client hour type and an unproductive code, two OTs of
-- project 1 (one preventive) with a contract line each, and a pending daily part of the log-in user
-- for Cybenor.
INSERT IGNORE INTO empleados (cod_empleado, nombre, apellidos, nombre_completo) VALUES
  (1101, 'Iker', 'Zubiaurre', 'Iker Zubiaurre'), (1102, 'Julia', 'Olaberri', 'Julia Olaberri'), (1103, 'Koldo', 'Arrieta', 'Koldo Arrieta');
INSERT IGNORE INTO historico_contratos (id_historico_contrato, cod_empleado, f_alta) VALUES
  (1101, 1101, '2020-01-01'), (1102, 1102, '2020-01-01'), (1103, 1103, '2020-01-01');
INSERT IGNORE INTO gstpr_prod_categorias_clientes (id_categoria_cliente, categoria_cliente, tipo_m_obra, id_cliente) VALUES
  (1101, 'Tubero', 'Directo', 1), (1102, 'Vigilante', 'Indirecto', 1);
INSERT IGNORE INTO gstpr_prod_tipo_mano_obra_solvirel (id_tipo_mo_solvirel, tipo_mo_solvirel, mod_moi) VALUES
  (1, 'Oficial', 'MOD'), (2, 'Encargado', 'MOI');
INSERT IGNORE INTO gstpr_prod_empleadosmeisa (id_empleados_produccion, id_empleados, Categoria_zalreto, tipo_mo_solvirel, grabar_norravex, obra_generica, entra_listado_zalreto) VALUES
  (1101, 1101, 1101, 1, 'S', 1, '2020-01-01'), (1102, 1102, 1101, 1, 'S', 1, '2020-01-01');
INSERT IGNORE INTO gstpr_prod_tipo_hora (id_tipo_hora, iniciales, tipo_hora) VALUES
  (1, 'N', 'Normal'), (2, 'E', 'Extra'), (3, 'F', 'Festiva'), (4, 'EM', 'Extra mantenimiento'), (5, 'EN', 'Extra nocturna'),
  (6, 'NN', 'Normal nocturna'), (16, 'FM', 'Festiva mantenimiento'), (17, 'ENM', 'Extra nocturna mantenimiento');
INSERT IGNORE INTO gstpr_prod_tipo_hora_cliente (id_tipo_hora_cliente, tipo_hora_cliente, id_cliente) VALUES (1101, 1.00, 1);
INSERT IGNORE INTO gstpr_prod_codigo_improductivo (id_cod_improductivo, codigo_improd, definicion, id_cliente) VALUES (1101, 11.00, 'Espera de andamio', 1);
INSERT IGNORE INTO gstpr_prod_not (id_not, n_ot, orden, not_nueva, fecha, id_asunto, contrato, id_subasunto, descripcion, tag, id_tipo_not) VALUES
  (1101, 'OT-I11A', 1, 'OT-I11A-1', '2026-02-02', 1, 'C-0001', 1, 'Cambio de válvulas I11', 'V11-001', 1),
  (1102, 'OT-I11P', 1, 'OT-I11P-1', '2026-02-03', 1, 'C-0001', 1, 'Revisión preventiva I11', 'P11-001', 9);
INSERT IGNORE INTO gstpr_prod_preciario (id_preciario, id_asunto, linea, descripcion, precio_unitario, unidad, tiempo_estimado_dorranix, cuenta_equipos_dorranix, clas_linea) VALUES
  (1101, 1, '1101', 'Desmontaje de válvula I11', 40.00, 'ud', 2.00, 1.00, '0');
INSERT IGNORE INTO gstpr_prod_partes_horas (id_prod_parte, responsable, fecha, empleado_conforma) VALUES (1101, 1101, '2026-02-04', 1);
INSERT IGNORE INTO gstpr_prod_partes_horas_asuntos (id_prod_parte, id_asunto) VALUES (1101, 1);
INSERT IGNORE INTO gstpr_prod_datos_partes_horas (id_prod_datos_parte, id_prod_parte, cod_empleado, id_subasunto, id_not, id_tipo_hora, normales, observaciones, dato_parte) VALUES
  (1101, 1101, 1101, 1, 1101, 1, 6.00, 'Parte I11', '6_1_0_0_0_0_0_0_0_0_0_-1_0_0'), (1102, 1101, 1102, 1, 1101, 1, 7.50, 'Parte I11', '7,5_1_0_0_0_0_0_0_0_0_0_-1_0_0');
UPDATE asuntos SET mtto_cybenor = 0 WHERE id_asunto = 1 AND mtto_cybenor IS NULL;
-- Issue 11, Form_Produccion documents: a quality document of project 1 whose notice goes to two
-- addresses.
INSERT IGNORE INTO gstpr_prod_documento_ot (id_documento, nombre_documento, asunto, requerido, calidad, correo) VALUES
  (1101, 'Certificado de calibración I11', 1, 1, '1', 'calidad.i11@empresa.example;obra.i11@empresa.example');
