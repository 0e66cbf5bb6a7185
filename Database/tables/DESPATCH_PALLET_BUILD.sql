-- Pallet builds of a despatch (051_Despatch's pallet manifest): how the despatch's products are
-- stacked onto pallets, each pallet's products and quantities, its primary product (the mixed
-- product when it holds two or more) and whether it carries an allergen.
CREATE TABLE tblDESPATCH_PALLET_BUILD (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Despatch uuid NOT NULL REFERENCES tblDESPATCH_HEADER (ID) ON DELETE CASCADE,
    PrimaryProduct uuid REFERENCES tblPRODUCT (ID),
    NumberOfProducts integer NOT NULL DEFAULT 0,
    Quantity integer NOT NULL DEFAULT 0,
    AllergenPresent boolean NOT NULL DEFAULT false,
    CreatedBy uuid NOT NULL,
    CreatedDate timestamp NOT NULL DEFAULT now()
);

CREATE TABLE tblDESPATCH_PALLET_BUILD_DETAIL (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Header uuid NOT NULL REFERENCES tblDESPATCH_PALLET_BUILD (ID) ON DELETE CASCADE,
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    Quantity integer NOT NULL DEFAULT 0,
    CreatedDate timestamp NOT NULL DEFAULT now()
);
