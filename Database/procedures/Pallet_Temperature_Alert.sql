-- DalviTra.Pallet_Temperature_Alert: the active alerts (frmPallet_Temperature_Alerts), one alert by
-- ID or the active alert of a pallet, and an alert cleared or kept with the comments of who
-- overrode it.
CREATE FUNCTION rppsp_PALLET_TEMPERATURE_ALERTS_List_Select()
RETURNS TABLE ("ID" uuid, "Pallet Number" integer, "Product Code" text, "Product Name" text,
               "Temperature On Alert" numeric, "Date Alert Logged" timestamp, "Pallet Quantity" numeric)
LANGUAGE sql AS $$
    SELECT a.ID, p.Number, pr.ProductCode, pr.Name, a.Temperature, a.DateAlertLogged, p.CurrentQuantity
    FROM tblPALLET_TEMPERATURE_ALERTS a
    JOIN tblPALLET p ON p.ID = a.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE a.CurrentlyActive
    ORDER BY a.DateAlertLogged
$$;

CREATE FUNCTION rppsp_PALLET_TEMPERATURE_ALERT_Details_Select(ID uuid DEFAULT NULL, Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "Pallet Number" integer, "Product Code" text, "Product Name" text,
               "Date Alert Logged" timestamp, "Temperature On Alert" numeric, "Pallet Quantity" numeric,
               "CurrentlyActive" boolean)
LANGUAGE sql AS $$
    SELECT a.ID, a.Pallet, p.Number, pr.ProductCode, pr.Name, a.DateAlertLogged, a.Temperature, p.CurrentQuantity,
           a.CurrentlyActive
    FROM tblPALLET_TEMPERATURE_ALERTS a
    JOIN tblPALLET p ON p.ID = a.Pallet
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE a.ID = $1 OR ($1 IS NULL AND a.Pallet = $2 AND a.CurrentlyActive)
$$;

CREATE FUNCTION rppsp_PALLET_TEMPERATURE_ALERTS_Update(ID uuid, CurrentlyActive boolean, Comments text, DisabledBy uuid)
RETURNS TABLE ("ID" uuid, "Active" boolean)
LANGUAGE sql AS $$
    UPDATE tblPALLET_TEMPERATURE_ALERTS a
    SET CurrentlyActive = $2, Comments = coalesce($3, ''), DisabledBy = $4, LastModified = now()
    WHERE a.ID = $1
    RETURNING a.ID, a.CurrentlyActive
$$;
