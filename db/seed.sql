-- Seed rows the start needs: the log-in user (LDAP uid tecnico, see ldap.ldif), his permissions
-- and one project he may see beside one he may not.
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (1, 'Tecnico', 'Prueba', 'Tecnico Prueba', 'tecnico@empresa.example');
INSERT INTO gstpr_permisos_empleado (usuario, permiso) VALUES (1, 'accesos_datos_restringidos_produccion');
INSERT INTO asuntos (id_asunto, asunto, estado_asunto_libro) VALUES (1, 'OBRA-PRUEBA', 'Abierto'), (2, 'OBRA-AJENA', 'Abierto');
INSERT INTO gstpr_prod_contrato_cliente (id_asunto, id_cliente, obra_generica, contrato) VALUES (1, 1, 1, 'C-0001'), (2, 1, 1, 'C-0002');
INSERT INTO gstpr_permisos_asunto (usuario, delegacion, asunto) VALUES (1, 0, 1);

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
