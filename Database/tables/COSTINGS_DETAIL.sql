-- The costing of one produced pallet for a costing run (048_CostingRun, DalviTra.Costings.Save):
-- when it was packed and for how long, its share of the line, and its costs, sales and profit.
-- A pallet has one costing; running its day again replaces it. In its plainest form.
CREATE TABLE tblCOSTINGS_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL UNIQUE REFERENCES tblPALLET (ID),
    PalletStart timestamp NOT NULL,
    PalletEnd timestamp NOT NULL,
    PalletQuantity numeric(18, 4) NOT NULL DEFAULT 0,
    PalletDuration_Minutes integer NOT NULL DEFAULT 0,
    PalletDuration_PercentOfLine numeric(18, 4) NOT NULL DEFAULT 0,
    ProductionOrder uuid REFERENCES tblPRODUCTION_ORDER (ID),
    ProductionOrder_Minutes integer NOT NULL DEFAULT 0,
    ProductionLine uuid REFERENCES tblPRODUCTION_LINE (ID),
    ProductionLine_Minutes integer NOT NULL DEFAULT 0,
    RawMaterial numeric(18, 4) NOT NULL DEFAULT 0,
    Transport numeric(18, 4) NOT NULL DEFAULT 0,
    Overhead numeric(18, 4) NOT NULL DEFAULT 0,
    DirectLabour numeric(18, 4) NOT NULL DEFAULT 0,
    IndirectLabour numeric(18, 4) NOT NULL DEFAULT 0,
    Packaging numeric(18, 4) NOT NULL DEFAULT 0,
    TrayHire numeric(18, 4) NOT NULL DEFAULT 0,
    Sales numeric(18, 4) NOT NULL DEFAULT 0,
    Employee_On_Cost numeric(18, 4) NOT NULL DEFAULT 0,
    Operating_Costs numeric(18, 4) NOT NULL DEFAULT 0,
    Total_Costs numeric(18, 4) NOT NULL DEFAULT 0,
    Profit numeric(18, 4) NOT NULL DEFAULT 0,
    LastUpdatedBy uuid NOT NULL,
    LastUpdated timestamp NOT NULL DEFAULT now()
);
