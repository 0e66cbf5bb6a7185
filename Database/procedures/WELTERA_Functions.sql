-- DalviTra.WELTERA_Functions: the database's clock, which every client shares.
CREATE FUNCTION rppfn_GetDate()
RETURNS timestamp LANGUAGE sql AS $$
    SELECT localtimestamp
$$;
