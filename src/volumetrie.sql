CREATE TABLE IF NOT EXISTS volumetrie (
    id serial PRIMARY KEY,
    datum timestamp NOT NULL,
    hmot double precision,
    x double precision,
    y double precision,
    z double precision,
    ean varchar(20),
    popis varchar(200),
    grp varchar(50),
    errMess varchar(1000),
    pkg varchar(50)
);
