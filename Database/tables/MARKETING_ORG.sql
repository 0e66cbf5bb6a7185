-- Marketing organisations (049_MarketingOrganisation): the name is held once; the despatch XML
-- root and flag, the internal notification e-mail and the inbound (sales orders) and outbound
-- (despatch) FTP settings are kept as entered.
CREATE TABLE tblMARKETING_ORG (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Name text NOT NULL UNIQUE,
    XMLRoot text NOT NULL DEFAULT '',
    DespatchXML boolean NOT NULL DEFAULT false,
    InternalEmailAddressNotification text NOT NULL DEFAULT '',
    FTPServerAddressInbound text NOT NULL DEFAULT '',
    FTPUserNameInbound text NOT NULL DEFAULT '',
    FTPPasswordInbound text NOT NULL DEFAULT '',
    FTPDirectoryDownloadOrders text NOT NULL DEFAULT '',
    FTPServerAddressOutbound text NOT NULL DEFAULT '',
    FTPUserNameOutbound text NOT NULL DEFAULT '',
    FTPPasswordOutbound text NOT NULL DEFAULT '',
    FTPDirectoryUploadDespatch text NOT NULL DEFAULT '',
    LastModified timestamp NOT NULL DEFAULT now()
);

-- The organisation's own codes for this business's records, one code per record and
-- organisation. An organisation that still has codes is refused on delete ("in use").
CREATE TABLE tblMARKETING_ORG_PRODUCT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    ProductGroup uuid NOT NULL REFERENCES tblPRODUCT_GROUP (ID),
    Product uuid NOT NULL REFERENCES tblPRODUCT (ID),
    MarketingOrg_Product text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, Product)
);

CREATE TABLE tblMARKETING_ORG_TRAYTYPE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    TrayType uuid NOT NULL REFERENCES tblTRAY_TYPE (ID),
    MarketingOrg_Tray text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, TrayType)
);

CREATE TABLE tblMARKETING_ORG_PALLETTYPE (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    PalletType uuid NOT NULL REFERENCES tblPALLET_TYPE (ID),
    MarketingOrg_Pallet text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, PalletType)
);

CREATE TABLE tblMARKETING_ORG_CUSTOMER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    MarketingOrg_Customer text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, Customer)
);

CREATE TABLE tblMARKETING_ORG_DEPOT (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    Customer uuid NOT NULL REFERENCES tblCUSTOMER (ID),
    Depot uuid NOT NULL REFERENCES tblCUSTOMER_DEPOT (ID),
    MarketingOrg_Depot text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, Depot)
);

-- Hauliers are the suppliers flagged as hauliers.
CREATE TABLE tblMARKETING_ORG_HAULIER (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    MarketingOrg uuid NOT NULL REFERENCES tblMARKETING_ORG (ID),
    Haulier uuid NOT NULL REFERENCES tblSUPPLIER (ID),
    MarketingOrg_Haulier text NOT NULL,
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now(),
    UNIQUE (MarketingOrg, Haulier)
);
