-- Tables of Ingreso F. The times are text, '' until recorded; cons takes the '' that the inserts give.
CREATE TABLE enrol (
  id VARCHAR(20) NOT NULL PRIMARY KEY,
  cargo VARCHAR(100) NOT NULL,
  nombre VARCHAR(100) NOT NULL,
  h1 BLOB NOT NULL,
  h2 BLOB NOT NULL
);

CREATE TABLE movimientos (
  cons VARCHAR(10) NOT NULL DEFAULT '',
  fecha DATE NOT NULL,
  id VARCHAR(20) NOT NULL,
  horae VARCHAR(30) NOT NULL DEFAULT '',
  horasalal VARCHAR(30) NOT NULL DEFAULT '',
  horaenal VARCHAR(30) NOT NULL DEFAULT '',
  horas VARCHAR(30) NOT NULL DEFAULT ''
);
