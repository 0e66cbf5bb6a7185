-- DalviTra.Production_Graded_Produced: the pallets a grading run packed, each line or summed by product.
CREATE FUNCTION rppsp_PRODUCTION_Graded_Produced_Summary_List(Header uuid)
RETURNS TABLE ("Product ID" uuid, "Product" text, "Produced" numeric)
LANGUAGE sql AS $$
    SELECT p.Product, pr.Name, sum(g.Produced_Quantity)
    FROM tblPRODUCTION_GRADED_PRODUCED g
    JOIN tblPALLET p ON p.ID = g.Produced_Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE g.Header = $1
    GROUP BY p.Product, pr.Name ORDER BY pr.Name
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Produced_List(Header uuid)
RETURNS TABLE ("ID" uuid, "Raw_Pallet" uuid, "Produced_Pallet" uuid, "Raw_Quantity" numeric, "Produced_Quantity" numeric)
LANGUAGE sql AS $$
    SELECT g.ID, g.Raw_Pallet, g.Produced_Pallet, g.Raw_Quantity, g.Produced_Quantity
    FROM tblPRODUCTION_GRADED_PRODUCED g WHERE g.Header = $1 ORDER BY g.Raw_Quantity
$$;

CREATE FUNCTION rppsp_PRODUCTION_Graded_Produced_Detail_Insert(Header uuid, RawPallet uuid, ProducedPallet uuid,
    RawQuantity numeric, ProducedQuantity numeric)
RETURNS uuid
LANGUAGE sql AS $$
    INSERT INTO tblPRODUCTION_GRADED_PRODUCED (Header, Raw_Pallet, Produced_Pallet, Raw_Quantity, Produced_Quantity)
    VALUES ($1, $2, $3, $4, $5) RETURNING ID
$$;
