-- The pawn shop's clients, as Form1 saves them through guardacliente.
CREATE TABLE clientes (
    curp text PRIMARY KEY,
    nombre text NOT NULL,
    domicilio text,
    ciudad text,
    pais text,
    cp text,
    telefono text,
    email text,
    oficial integer NOT NULL,
    usuario text,
    sucursal text,
    imagen text
);

-- oficial is the CURP check's result: 1 confirmed online, 3 confirmed by hand, 0 not confirmed.
-- An ID already saved fails on the primary key.
CREATE FUNCTION guardacliente(curp text, nombre text, domicilio text, ciudad text, pais text, cp text,
    telefono text, email text, oficial integer, usuario text, sucursal text, imagen text)
RETURNS void LANGUAGE sql AS $$
    INSERT INTO clientes VALUES (curp, nombre, domicilio, ciudad, pais, cp, telefono, email, oficial,
        usuario, sucursal, imagen);
$$;
