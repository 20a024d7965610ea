-- Table valores of tension_access.mdb; the program finds a reading by its date (fecha).
CREATE TABLE valores (
    fecha DATETIME,
    sistolica DOUBLE,
    diastolica DOUBLE,
    pulsaciones DOUBLE,
    saturacion DOUBLE
);
