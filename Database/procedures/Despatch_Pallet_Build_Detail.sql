-- DalviTra.Despatch_Pallet_Build_Detail: the products on one pallet build, one by ID, and saving
-- and deleting one.
CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Detail_List(Header uuid)
RETURNS TABLE ("ID" uuid, "Product ID" uuid, "Product" text, "Quantity" integer)
LANGUAGE sql AS $$
    SELECT bd.ID, bd.Product, p.Name, bd.Quantity
    FROM tblDESPATCH_PALLET_BUILD_DETAIL bd JOIN tblPRODUCT p ON p.ID = bd.Product
    WHERE bd.Header = $1 ORDER BY p.Name
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Header" uuid, "Product" uuid, "Quantity" integer, "CreatedDate" timestamp)
LANGUAGE sql AS $$
    SELECT bd.ID, bd.Header, bd.Product, bd.Quantity, bd.CreatedDate FROM tblDESPATCH_PALLET_BUILD_DETAIL bd WHERE bd.ID = $1
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Detail_Insert(Header uuid, Product uuid, Quantity integer)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblDESPATCH_PALLET_BUILD_DETAIL (Header, Product, Quantity) VALUES ($1, $2, $3) RETURNING ID
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Detail_Update(ID uuid, Quantity integer)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblDESPATCH_PALLET_BUILD_DETAIL bd SET Quantity = $2 WHERE bd.ID = $1 RETURNING bd.ID
$$;

CREATE FUNCTION rppsp_DESPATCH_PALLET_BUILD_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblDESPATCH_PALLET_BUILD_DETAIL bd WHERE bd.ID = $1
$$;
