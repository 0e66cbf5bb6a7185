-- Changes to a saved consignment line (068_Consignments): its field, plot, plot reference,
-- preferred customer, country and region before and after, by whom and when; they go with the line.
CREATE TABLE tblCONSIGNMENT_LINE_HISTORY_LOG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    ConsignmentDetailLine uuid NOT NULL REFERENCES tblCONSIGNMENT_DETAIL (ID) ON DELETE CASCADE,
    ExistingPreferedCustomer uuid,
    NewPreferedCustomer uuid,
    ExistingField uuid,
    NewField uuid,
    ExistingPlot uuid,
    NewPlot uuid,
    ExistingPlotRef uuid,
    NewPlotRef uuid,
    ExistingCountry uuid,
    NewCountry uuid,
    ExistingRegion uuid,
    NewRegion uuid,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
