-- DalviTra.QA_Positive_Release_Detail_Pallet: the pallets of a release (or the release rows of a
-- despatch or stock pallet), and a new one. Number, CurrentQuantity and AllocatedTime come from the
-- stock pallet and the despatch line; Pallet1 is the stock pallet a despatch pallet carries.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_List(HeaderID uuid DEFAULT NULL, DespatchPallet uuid DEFAULT NULL,
    StockPallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet" uuid, "StockPallet" uuid, "Number" integer, "Pallet1" uuid, "AllocatedTime" timestamp,
               "CurrentQuantity" numeric, "TrayCount" integer, "CorrectLabels" boolean, "CorrectPackaging" boolean,
               "MeetsSpecification" boolean, "MS_RFID" boolean, "CorrectiveAction" text)
LANGUAGE sql AS $$
    SELECT d.ID, d.Pallet, d.StockPallet, p.Number, dp.Pallet, dp.AllocatedTime, p.CurrentQuantity, d.TrayCount::integer,
           d.CorrectLabels, d.CorrectPackaging, d.MeetsSpecification, d.MS_RFID, d.CorrectiveAction
    FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d
    LEFT JOIN tblDESPATCH_PALLET dp ON dp.ID = d.Pallet
    LEFT JOIN tblPALLET p ON p.ID = coalesce(d.StockPallet, dp.Pallet)
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL OR $3 IS NOT NULL)
      AND ($1 IS NULL OR d.HeaderID = $1) AND ($2 IS NULL OR d.Pallet = $2) AND ($3 IS NULL OR d.StockPallet = $3)
    ORDER BY p.Number
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Insert(HeaderID uuid, Pallet uuid, TrayCount numeric,
    CorrectLabels boolean, CorrectPackaging boolean, MeetsSpecification boolean, MS_RFID boolean, CorrectiveAction text,
    StockPallet uuid)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    INSERT INTO tblQA_POSITIVE_RELEASE_DETAIL_PALLET (HeaderID, Pallet, TrayCount, CorrectLabels, CorrectPackaging,
        MeetsSpecification, MS_RFID, CorrectiveAction, StockPallet)
    VALUES ($1, $2, $3, $4, $5, $6, $7, coalesce($8, ''), $9) RETURNING ID
$$;

-- Every release row of a stock pallet, directly or through its despatch pallets (028: a pallet
-- taken off its despatch loses its positive release).
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Delete(Pallet uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d
    WHERE d.StockPallet = $1 OR d.Pallet IN (SELECT dp.ID FROM tblDESPATCH_PALLET dp WHERE dp.Pallet = $1)
$$;

-- One release row: by its ID, or the row of a stock pallet or of a despatch pallet (each filter
-- given must match; with none given, none).
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Select(ID uuid DEFAULT NULL, StockPallet uuid DEFAULT NULL,
    DespatchPallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "HeaderID" uuid, "Pallet" uuid, "TrayCount" integer, "CorrectLabels" boolean,
               "CorrectPackaging" boolean, "MeetsSpecification" boolean, "MS_RFID" boolean, "CorrectiveAction" text,
               "StockPallet" uuid)
LANGUAGE sql AS $$
    SELECT d.ID, d.HeaderID, d.Pallet, d.TrayCount::integer, d.CorrectLabels, d.CorrectPackaging, d.MeetsSpecification,
           d.MS_RFID, d.CorrectiveAction, d.StockPallet
    FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET d
    WHERE ($1 IS NOT NULL OR $2 IS NOT NULL OR $3 IS NOT NULL)
      AND ($1 IS NULL OR d.ID = $1) AND ($2 IS NULL OR d.StockPallet = $2) AND ($3 IS NULL OR d.Pallet = $3)
$$;

-- A release row saved again: its despatch pallet (none when not given) and tray count.
CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_PALLET_Update(ID uuid, TrayCount numeric, Pallet uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid)
LANGUAGE sql AS $$
    UPDATE tblQA_POSITIVE_RELEASE_DETAIL_PALLET d SET Pallet = $3, TrayCount = $2 WHERE d.ID = $1 RETURNING d.ID
$$;

CREATE FUNCTION rppsp_QA_POSITIVE_RELEASE_DETAIL_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblQA_POSITIVE_RELEASE_DETAIL_PALLET WHERE tblQA_POSITIVE_RELEASE_DETAIL_PALLET.ID = $1
$$;
