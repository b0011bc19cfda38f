-- Schema and sample data of the on-line cube server's database (stand-in for ZalriDor).
create table cubos (IdCubo integer primary key, Nombre text, Descripcion text, FechaSubida datetime, Direccion text);
create table CubosUsuarios (IdCubo integer, IdUser text, Password text);
create table cubosabiertos (IdUser text, Password text, Unico text, Fecha text, IdCubo integer);
insert into cubos values (1, 'Ventas', 'Ventas por producto, región y mes', '2024-03-15 09:30:00', 'http://127.0.0.1:8089/Cubos/ventas.cube');
insert into cubos values (2, 'Compras', 'Compras por proveedor y trimestre', '2024-06-02 17:45:00', 'http://127.0.0.1:8089/Cubos/compras.cube');
insert into CubosUsuarios values (1, 'demo', 'demo');
insert into CubosUsuarios values (2, 'demo', 'demo');
insert into CubosUsuarios values (1, 'ana', 'ana1');
