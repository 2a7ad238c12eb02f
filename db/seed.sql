-- Seed rows the start needs: the log-in user (LDAP uid tecnico, see ldap.ldif), his permissions
-- and one project he may see beside one he may not.
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (1, 'Tecnico', 'Prueba', 'Tecnico Prueba', 'tecnico@empresa.example');
INSERT INTO gstpr_permisos_empleado (usuario, permiso) VALUES (1, 'accesos_datos_restringidos_produccion');
INSERT INTO asuntos (id_asunto, asunto, estado_asunto_libro) VALUES (1, 'OBRA-PRUEBA', 'Abierto'), (2, 'OBRA-AJENA', 'Abierto');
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
