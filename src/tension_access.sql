-- Table valores of tension_access.mdb; the program finds a reading by its date and values.
CREATE TABLE valores (
    fecha DATETIME,
    sistolica DOUBLE,
    diastolica DOUBLE,
    pulsaciones DOUBLE,
    saturacion DOUBLE
);
