-- Tablas que escriben InsertarFalloEnMySQL e InsertarAciertoEnMySQL.
-- Crear la base y cargar este fichero, por ejemplo:
--   mariadb -u root -e "CREATE DATABASE pingmonitor"
--   mariadb -u root pingmonitor < schema.sql

CREATE TABLE IF NOT EXISTS historial_fallos (
    ip VARCHAR(45) NOT NULL,
    nombre_dispositivo VARCHAR(255) NOT NULL,
    fecha_fallo DATETIME NOT NULL,
    latencia INT NOT NULL
);

CREATE TABLE IF NOT EXISTS historial_aciertos (
    ip VARCHAR(45) NOT NULL,
    nombre_dispositivo VARCHAR(255) NOT NULL,
    fecha_acierto DATETIME NOT NULL,
    latencia INT NOT NULL
);
