-- DalviTra.Consignment_Line_History_Log: a change to a saved consignment line, returning its ID.
CREATE FUNCTION rppsp_CONSIGNMENT_LINE_HISTORY_LOG_Insert(ConsignmentDetailLine uuid, LastModifiedBy uuid,
    ExistingPreferedCustomer uuid DEFAULT NULL, NewPreferedCustomer uuid DEFAULT NULL, ExistingField uuid DEFAULT NULL,
    NewField uuid DEFAULT NULL, ExistingPlot uuid DEFAULT NULL, NewPlot uuid DEFAULT NULL,
    ExistingPlotRef uuid DEFAULT NULL, NewPlotRef uuid DEFAULT NULL, ExistingCountry uuid DEFAULT NULL,
    NewCountry uuid DEFAULT NULL, ExistingRegion uuid DEFAULT NULL, NewRegion uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblCONSIGNMENT_LINE_HISTORY_LOG (ConsignmentDetailLine, LastModifiedBy, ExistingPreferedCustomer,
        NewPreferedCustomer, ExistingField, NewField, ExistingPlot, NewPlot, ExistingPlotRef, NewPlotRef,
        ExistingCountry, NewCountry, ExistingRegion, NewRegion)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14)
    RETURNING ID
$$;
