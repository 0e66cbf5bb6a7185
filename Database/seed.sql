-- Rows the program needs to start and that no screen can enter: the schema version the data
-- layer checks, the roles the screens check, and the first administrator (user name
-- Admin.Strator, password Welcome1, stored as an Argon2id hash and salt, password version 2).
-- There is no licence row: the licence check reports that no licence is installed.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Database_Version', '1.0.18.9');

INSERT INTO tblROLES (Role) VALUES
    ('Admin'), ('Costings'), ('Customer_Admin'), ('Despatch'), ('Farming'), ('HR'), ('Labour'),
    ('Production'), ('Purchase'), ('QA'), ('Sales'), ('Settings'), ('Stock'), ('Supervisor'),
    ('TouchScreen_User');

INSERT INTO tblUSERS (ID, Username, Name, Enabled, Password, PasswordSalt, PasswordVersion)
VALUES ('00000000-0000-0000-0000-000000000001', 'Admin.Strator', 'Administrator', true,
        'lBzf2LJqOoGEvh8TriiqpV5zFBLcS+f/At48ZEVC9qQ=', 'VocZIeRXzoHYy0RbGxiCPg==', 2);

INSERT INTO tblUSER_ROLES ("user", Role, AddedBy, Admin)
SELECT '00000000-0000-0000-0000-000000000001', ID, '00000000-0000-0000-0000-000000000001', true FROM tblROLES;

-- Countries: the ISO 3166-1 list (short names, alpha-2 and alpha-3 codes, all 249), all
-- enabled; the country screen only enables or disables them.
INSERT INTO tblCOUNTRY (Country, ISO2, ISO3) VALUES
    ('Afghanistan', 'AF', 'AFG'),
    ('Albania', 'AL', 'ALB'),
    ('Algeria', 'DZ', 'DZA'),
    ('American Samoa', 'AS', 'ASM'),
    ('Andorra', 'AD', 'AND'),
    ('Angola', 'AO', 'AGO'),
    ('Anguilla', 'AI', 'AIA'),
    ('Antarctica', 'AQ', 'ATA'),
    ('Antigua and Barbuda', 'AG', 'ATG'),
    ('Argentina', 'AR', 'ARG'),
    ('Armenia', 'AM', 'ARM'),
    ('Aruba', 'AW', 'ABW'),
    ('Australia', 'AU', 'AUS'),
    ('Austria', 'AT', 'AUT'),
    ('Azerbaijan', 'AZ', 'AZE'),
    ('Bahamas', 'BS', 'BHS'),
    ('Bahrain', 'BH', 'BHR'),
    ('Bangladesh', 'BD', 'BGD'),
    ('Barbados', 'BB', 'BRB'),
    ('Belarus', 'BY', 'BLR'),
    ('Belgium', 'BE', 'BEL'),
    ('Belize', 'BZ', 'BLZ'),
    ('Benin', 'BJ', 'BEN'),
    ('Bermuda', 'BM', 'BMU'),
    ('Bhutan', 'BT', 'BTN'),
    ('Bolivia, Plurinational State of', 'BO', 'BOL'),
    ('Bonaire, Sint Eustatius and Saba', 'BQ', 'BES'),
    ('Bosnia and Herzegovina', 'BA', 'BIH'),
    ('Botswana', 'BW', 'BWA'),
    ('Bouvet Island', 'BV', 'BVT'),
    ('Brazil', 'BR', 'BRA'),
    ('British Indian Ocean Territory', 'IO', 'IOT'),
    ('Brunei Darussalam', 'BN', 'BRN'),
    ('Bulgaria', 'BG', 'BGR'),
    ('Burkina Faso', 'BF', 'BFA'),
    ('Burundi', 'BI', 'BDI'),
    ('Cabo Verde', 'CV', 'CPV'),
    ('Cambodia', 'KH', 'KHM'),
    ('Cameroon', 'CM', 'CMR'),
    ('Canada', 'CA', 'CAN'),
    ('Cayman Islands', 'KY', 'CYM'),
    ('Central African Republic', 'CF', 'CAF'),
    ('Chad', 'TD', 'TCD'),
    ('Chile', 'CL', 'CHL'),
    ('China', 'CN', 'CHN'),
    ('Christmas Island', 'CX', 'CXR'),
    ('Cocos (Keeling) Islands', 'CC', 'CCK'),
    ('Colombia', 'CO', 'COL'),
    ('Comoros', 'KM', 'COM'),
    ('Congo', 'CG', 'COG'),
    ('Congo, The Democratic Republic of the', 'CD', 'COD'),
    ('Cook Islands', 'CK', 'COK'),
    ('Costa Rica', 'CR', 'CRI'),
    ('Croatia', 'HR', 'HRV'),
    ('Cuba', 'CU', 'CUB'),
    ('Curaçao', 'CW', 'CUW'),
    ('Cyprus', 'CY', 'CYP'),
    ('Czechia', 'CZ', 'CZE'),
    ('Côte d''Ivoire', 'CI', 'CIV'),
    ('Denmark', 'DK', 'DNK'),
    ('Djibouti', 'DJ', 'DJI'),
    ('Dominica', 'DM', 'DMA'),
    ('Dominican Republic', 'DO', 'DOM'),
    ('Ecuador', 'EC', 'ECU'),
    ('Egypt', 'EG', 'EGY'),
    ('El Salvador', 'SV', 'SLV'),
    ('Equatorial Guinea', 'GQ', 'GNQ'),
    ('Eritrea', 'ER', 'ERI'),
    ('Estonia', 'EE', 'EST'),
    ('Eswatini', 'SZ', 'SWZ'),
    ('Ethiopia', 'ET', 'ETH'),
    ('Falkland Islands (Malvinas)', 'FK', 'FLK'),
    ('Faroe Islands', 'FO', 'FRO'),
    ('Fiji', 'FJ', 'FJI'),
    ('Finland', 'FI', 'FIN'),
    ('France', 'FR', 'FRA'),
    ('French Guiana', 'GF', 'GUF'),
    ('French Polynesia', 'PF', 'PYF'),
    ('French Southern Territories', 'TF', 'ATF'),
    ('Gabon', 'GA', 'GAB'),
    ('Gambia', 'GM', 'GMB'),
    ('Georgia', 'GE', 'GEO'),
    ('Germany', 'DE', 'DEU'),
    ('Ghana', 'GH', 'GHA'),
    ('Gibraltar', 'GI', 'GIB'),
    ('Greece', 'GR', 'GRC'),
    ('Greenland', 'GL', 'GRL'),
    ('Grenada', 'GD', 'GRD'),
    ('Guadeloupe', 'GP', 'GLP'),
    ('Guam', 'GU', 'GUM'),
    ('Guatemala', 'GT', 'GTM'),
    ('Guernsey', 'GG', 'GGY'),
    ('Guinea', 'GN', 'GIN'),
    ('Guinea-Bissau', 'GW', 'GNB'),
    ('Guyana', 'GY', 'GUY'),
    ('Haiti', 'HT', 'HTI'),
    ('Heard Island and McDonald Islands', 'HM', 'HMD'),
    ('Holy See (Vatican City State)', 'VA', 'VAT'),
    ('Honduras', 'HN', 'HND'),
    ('Hong Kong', 'HK', 'HKG'),
    ('Hungary', 'HU', 'HUN'),
    ('Iceland', 'IS', 'ISL'),
    ('India', 'IN', 'IND'),
    ('Indonesia', 'ID', 'IDN'),
    ('Iran, Islamic Republic of', 'IR', 'IRN'),
    ('Iraq', 'IQ', 'IRQ'),
    ('Ireland', 'IE', 'IRL'),
    ('Isle of Man', 'IM', 'IMN'),
    ('Israel', 'IL', 'ISR'),
    ('Italy', 'IT', 'ITA'),
    ('Jamaica', 'JM', 'JAM'),
    ('Japan', 'JP', 'JPN'),
    ('Jersey', 'JE', 'JEY'),
    ('Jordan', 'JO', 'JOR'),
    ('Kazakhstan', 'KZ', 'KAZ'),
    ('Kenya', 'KE', 'KEN'),
    ('Kiribati', 'KI', 'KIR'),
    ('Korea, Democratic People''s Republic of', 'KP', 'PRK'),
    ('Korea, Republic of', 'KR', 'KOR'),
    ('Kuwait', 'KW', 'KWT'),
    ('Kyrgyzstan', 'KG', 'KGZ'),
    ('Lao People''s Democratic Republic', 'LA', 'LAO'),
    ('Latvia', 'LV', 'LVA'),
    ('Lebanon', 'LB', 'LBN'),
    ('Lesotho', 'LS', 'LSO'),
    ('Liberia', 'LR', 'LBR'),
    ('Libya', 'LY', 'LBY'),
    ('Liechtenstein', 'LI', 'LIE'),
    ('Lithuania', 'LT', 'LTU'),
    ('Luxembourg', 'LU', 'LUX'),
    ('Macao', 'MO', 'MAC'),
    ('Madagascar', 'MG', 'MDG'),
    ('Malawi', 'MW', 'MWI'),
    ('Malaysia', 'MY', 'MYS'),
    ('Maldives', 'MV', 'MDV'),
    ('Mali', 'ML', 'MLI'),
    ('Malta', 'MT', 'MLT'),
    ('Marshall Islands', 'MH', 'MHL'),
    ('Martinique', 'MQ', 'MTQ'),
    ('Mauritania', 'MR', 'MRT'),
    ('Mauritius', 'MU', 'MUS'),
    ('Mayotte', 'YT', 'MYT'),
    ('Mexico', 'MX', 'MEX'),
    ('Micronesia, Federated States of', 'FM', 'FSM'),
    ('Moldova, Republic of', 'MD', 'MDA'),
    ('Monaco', 'MC', 'MCO'),
    ('Mongolia', 'MN', 'MNG'),
    ('Montenegro', 'ME', 'MNE'),
    ('Montserrat', 'MS', 'MSR'),
    ('Morocco', 'MA', 'MAR'),
    ('Mozambique', 'MZ', 'MOZ'),
    ('Myanmar', 'MM', 'MMR'),
    ('Namibia', 'NA', 'NAM'),
    ('Nauru', 'NR', 'NRU'),
    ('Nepal', 'NP', 'NPL'),
    ('Netherlands', 'NL', 'NLD'),
    ('New Caledonia', 'NC', 'NCL'),
    ('New Zealand', 'NZ', 'NZL'),
    ('Nicaragua', 'NI', 'NIC'),
    ('Niger', 'NE', 'NER'),
    ('Nigeria', 'NG', 'NGA'),
    ('Niue', 'NU', 'NIU'),
    ('Norfolk Island', 'NF', 'NFK'),
    ('North Macedonia', 'MK', 'MKD'),
    ('Northern Mariana Islands', 'MP', 'MNP'),
    ('Norway', 'NO', 'NOR'),
    ('Oman', 'OM', 'OMN'),
    ('Pakistan', 'PK', 'PAK'),
    ('Palau', 'PW', 'PLW'),
    ('Palestine, State of', 'PS', 'PSE'),
    ('Panama', 'PA', 'PAN'),
    ('Papua New Guinea', 'PG', 'PNG'),
    ('Paraguay', 'PY', 'PRY'),
    ('Peru', 'PE', 'PER'),
    ('Philippines', 'PH', 'PHL'),
    ('Pitcairn', 'PN', 'PCN'),
    ('Poland', 'PL', 'POL'),
    ('Portugal', 'PT', 'PRT'),
    ('Puerto Rico', 'PR', 'PRI'),
    ('Qatar', 'QA', 'QAT'),
    ('Romania', 'RO', 'ROU'),
    ('Russian Federation', 'RU', 'RUS'),
    ('Rwanda', 'RW', 'RWA'),
    ('Réunion', 'RE', 'REU'),
    ('Saint Barthélemy', 'BL', 'BLM'),
    ('Saint Helena, Ascension and Tristan da Cunha', 'SH', 'SHN'),
    ('Saint Kitts and Nevis', 'KN', 'KNA'),
    ('Saint Lucia', 'LC', 'LCA'),
    ('Saint Martin (French part)', 'MF', 'MAF'),
    ('Saint Pierre and Miquelon', 'PM', 'SPM'),
    ('Saint Vincent and the Grenadines', 'VC', 'VCT'),
    ('Samoa', 'WS', 'WSM'),
    ('San Marino', 'SM', 'SMR'),
    ('Sao Tome and Principe', 'ST', 'STP'),
    ('Saudi Arabia', 'SA', 'SAU'),
    ('Senegal', 'SN', 'SEN'),
    ('Serbia', 'RS', 'SRB'),
    ('Seychelles', 'SC', 'SYC'),
    ('Sierra Leone', 'SL', 'SLE'),
    ('Singapore', 'SG', 'SGP'),
    ('Sint Maarten (Dutch part)', 'SX', 'SXM'),
    ('Slovakia', 'SK', 'SVK'),
    ('Slovenia', 'SI', 'SVN'),
    ('Solomon Islands', 'SB', 'SLB'),
    ('Somalia', 'SO', 'SOM'),
    ('South Africa', 'ZA', 'ZAF'),
    ('South Georgia and the South Sandwich Islands', 'GS', 'SGS'),
    ('South Sudan', 'SS', 'SSD'),
    ('Spain', 'ES', 'ESP'),
    ('Sri Lanka', 'LK', 'LKA'),
    ('Sudan', 'SD', 'SDN'),
    ('Suriname', 'SR', 'SUR'),
    ('Svalbard and Jan Mayen', 'SJ', 'SJM'),
    ('Sweden', 'SE', 'SWE'),
    ('Switzerland', 'CH', 'CHE'),
    ('Syrian Arab Republic', 'SY', 'SYR'),
    ('Taiwan, Province of China', 'TW', 'TWN'),
    ('Tajikistan', 'TJ', 'TJK'),
    ('Tanzania, United Republic of', 'TZ', 'TZA'),
    ('Thailand', 'TH', 'THA'),
    ('Timor-Leste', 'TL', 'TLS'),
    ('Togo', 'TG', 'TGO'),
    ('Tokelau', 'TK', 'TKL'),
    ('Tonga', 'TO', 'TON'),
    ('Trinidad and Tobago', 'TT', 'TTO'),
    ('Tunisia', 'TN', 'TUN'),
    ('Turkmenistan', 'TM', 'TKM'),
    ('Turks and Caicos Islands', 'TC', 'TCA'),
    ('Tuvalu', 'TV', 'TUV'),
    ('Türkiye', 'TR', 'TUR'),
    ('Uganda', 'UG', 'UGA'),
    ('Ukraine', 'UA', 'UKR'),
    ('United Arab Emirates', 'AE', 'ARE'),
    ('United Kingdom', 'GB', 'GBR'),
    ('United States', 'US', 'USA'),
    ('United States Minor Outlying Islands', 'UM', 'UMI'),
    ('Uruguay', 'UY', 'URY'),
    ('Uzbekistan', 'UZ', 'UZB'),
    ('Vanuatu', 'VU', 'VUT'),
    ('Venezuela, Bolivarian Republic of', 'VE', 'VEN'),
    ('Viet Nam', 'VN', 'VNM'),
    ('Virgin Islands, British', 'VG', 'VGB'),
    ('Virgin Islands, U.S.', 'VI', 'VIR'),
    ('Wallis and Futuna', 'WF', 'WLF'),
    ('Western Sahara', 'EH', 'ESH'),
    ('Yemen', 'YE', 'YEM'),
    ('Zambia', 'ZM', 'ZMB'),
    ('Zimbabwe', 'ZW', 'ZWE'),
    ('Åland Islands', 'AX', 'ALA');

-- The external Woodstar database's stand-in (Database/woodstar/), made beside this database as
-- "<database>_woodstar" by stubs/SqlServer/start; Variety Details lists its varieties.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('WoodStarConnection',
    'Data Source=127.0.0.1,1433;Initial Catalog=' || current_database() || '_woodstar;User ID=sa;Password=sa;Pooling=false');
-- The field-labour database's stand-in (Database/fieldlabour/), made the same way as "<database>_fieldlabour".
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('FieldLabourConnection',
    'Data Source=127.0.0.1,1433;Initial Catalog=' || current_database() || '_fieldlabour;User ID=sa;Password=sa;Pooling=false');

-- Message templates the screens show; no screen maintains templates.
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('Application_Access_Denied', 'You do not have access to this screen. Please ask your administrator for the role it needs.', 'Access denied'),
    ('Application_Invalid_StartUp', 'This screen must be opened from the menu by a logged-in user.', 'Invalid start up');

-- Statuses the program names in its code (no screen enters them): a pallet's stock status and
-- its QA traffic light (red, amber, green).
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('NEW', 'PALLET', 'New', 1),
    ('ONSTOCK', 'PALLET', 'On Stock', 2),
    ('OFFSTOCK', 'PALLET', 'Off Stock', 3),
    ('RED', 'QA_RAG', 'Red', 1),
    ('AMBER', 'QA_RAG', 'Amber', 2),
    ('GREEN', 'QA_RAG', 'Green', 3);

-- Fixed lists the screens choose from and no screen maintains: the standard cost areas.
INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES
    ('Costings_Standard_Costs', 'Overheads', 'Overheads'),
    ('Costings_Standard_Costs', 'Transport', 'Transport');

-- How often customers are invoiced (035 offers them; the accounts export, 008, reads them by
-- these names): a fixed list that no screen enters.
INSERT INTO tblSALES_INVOICE_FREQUENCY (Frequency) VALUES ('Daily'), ('Weekly'), ('Monthly');

-- The field-labour service's partner (the business): users and people are copied to the service
-- (stubs/FieldLabourService) on save, and the field-labour database's stand-in holds its rows
-- (Database/fieldlabour/seed.sql).
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('FieldLabourPartner', '00000000-0000-0000-0000-0000000000fa');

-- Sales orders (075): the statuses of orders and their lines that the program names in its code
-- (NEW, HOLD and PROGRESS are the list's default filter; complete and in-progress lines are
-- locked), and whether saving an order makes its despatch and production orders at once (off;
-- the sales order screens read it as a true/false value).
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('NEW', 'SalesOrder', 'New', 1),
    ('HOLD', 'SalesOrder', 'On Hold', 2),
    ('PROGRESS', 'SalesOrder', 'In Progress', 3),
    ('COMPLETE', 'SalesOrder', 'Complete', 4),
    ('CANCELLED', 'SalesOrder', 'Cancelled', 5);
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Despatch_Auto_Create', 'False');

-- The production order and consignment statuses the screens name.
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('NEW', 'ProductionOrder', 'New', 1), ('HOLD', 'ProductionOrder', 'On Hold', 2),
    ('PROGRESS', 'ProductionOrder', 'In Progress', 3), ('COMPLETE', 'ProductionOrder', 'Complete', 4),
    ('CANCELLED', 'ProductionOrder', 'Cancelled', 5),
    ('NEW', 'Consignment', 'New', 1), ('HOLD', 'Consignment', 'On Hold', 2),
    ('PROGRESS', 'Consignment', 'In Progress', 3), ('COMPLETE', 'Consignment', 'Complete', 4),
    ('CANCELLED', 'Consignment', 'Cancelled', 5);

-- The face-recognition service's key; its stand-in (stubs/FaceService, the Launcher's FaceServiceUri) takes any.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('FaceAzureSubscriptionKey', 'stand-in');

-- Label types the screens name (no screen enters them), and whether pack labels are replaced.
INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES
    ('PRODUCT_LABEL_TYPE', 'Pack Label', 'Pack Label'),
    ('PRODUCT_LABEL_TYPE', 'Pre-Printed Film', 'Pre-Printed Film'),
    ('PRODUCT_LABEL_TYPE', 'Punnet Label', 'Punnet Label'),
    ('PRODUCT_LABEL_TYPE', 'Flash Label', 'Flash Label'),
    ('PRODUCT_LABEL_TYPE', 'Box End Label', 'Box End Label');
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('ReplacePackLabelType', 'False');

-- Product screens' settings (no screen enters them) and the units of measure.
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('QA_Age_IsHours', 'False'), ('Product_Code_Edit', 'False'),
    ('Product_QA_Template_ID', '00000000-0000-0000-0000-000000000000');
INSERT INTO tblPRODUCT_UOM (Name, Type) VALUES
    ('Kg(s)', 'Produce'), ('Head(s)', 'Produce'), ('Unit(s)', 'Produce'), ('Bunches', 'Produce'),
    ('MIXED', 'Produce'), ('Unit(s)', 'Packaging');
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('EnableTrayPalletStock', 'TRUE');

-- The report footers the QA footers screen (073) writes when a footer is made the default; no
-- screen adds these settings, only their values.
INSERT INTO tblSETTINGS_REPORTS (Report, Setting, Value, ModifiedBy) VALUES
    ('QA Checks', 'QA Checks Main Footer - Finished', '', '00000000-0000-0000-0000-000000000001'),
    ('QA Checks', 'QA Checks Main Footer - Raw', '', '00000000-0000-0000-0000-000000000001'),
    ('Shelf Life', 'Shelf Life Footer', '', '00000000-0000-0000-0000-000000000001'),
    ('Haulage Manifest', 'Haulage Manifest Footer', '', '00000000-0000-0000-0000-000000000001'),
    ('Label Checks', 'Label Checks Footer', '', '00000000-0000-0000-0000-000000000001'),
    ('Positive Release', 'Positive Release Footer', '', '00000000-0000-0000-0000-000000000001');

-- Shelf life (014): the sample weight types the check names, a failure comment to choose, and the
-- header fields whose Mandatory flag the required-headers screen switches (named as the check
-- screen shows them).
INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES
    ('Shelf_Life_Samples_Type', 'START', 'Start'), ('Shelf_Life_Samples_Type', 'END', 'End'),
    ('Shelf_Life_Failure_Comment', 'MOULD', 'Mould');
INSERT INTO tblSHELF_LIFE_REQUIRED_HEADER (Header) VALUES
    ('Primary Actions taken'), ('Ambient Temp'), ('Brix'), ('Cold Store Temp'), ('Comments'),
    ('Eating Quality'), ('End Weight'), ('Julian Date'), ('Packed Weight'), ('Pre Shelf Life Days'),
    ('Quantity of Samples'), ('Texture Quality'), ('Weight'), ('Weight Loss End BB');

-- The production line start-up/close check statuses (015) the code names.
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('PASS', 'QA_Production_Line', 'Passed', 1), ('FAIL', 'QA_Production_Line', 'Failed', 2),
    ('NOTSTARTED', 'QA_Production_Line', 'Not Started', 3), ('NOCHECK', 'QA_Production_Line', 'No Checks', 4);

-- QA checks (053): the check types templates are made for, the packaging stock log's QA event,
-- and the bulk amber override e-mail's subject and body ({0} is who overrode).
INSERT INTO tblQA_TYPES_OF_CHECK (Name) VALUES ('Packaging Check'), ('Product Check');
INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES ('Packaging_Stock_Log_Event_Type', 'QA', 'QA');
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('QA Bulk Amber Overrides', 'QA Bulk Amber Overrides', 'QA bulk amber override subject'),
    ('QA_Bulk_Amber_Override_Body', '<p>These amber pallets were overridden by {0}:</p>', 'QA bulk amber override body');

-- Packaging stock (058): valid-to dates are in use, and the stock log's event types the code names.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('PackagingValidToDateInUse', 'True');
INSERT INTO tblCONTROL_DATA (Application, Value, Display) VALUES
    ('Packaging_Stock_Log_Event_Type', 'NEW', 'New'), ('Packaging_Stock_Log_Event_Type', 'EDIT', 'Edit'),
    ('Packaging_Stock_Log_Event_Type', 'INVALIDATE', 'Invalidated'),
    ('Packaging_Stock_Log_Event_Type', 'ALLOCATE', 'Allocated'),
    ('Packaging_Stock_Log_Event_Type', 'DEALLOCATE', 'De-allocated'),
    ('Packaging_Stock_Log_Event_Type', 'USE', 'Used');

-- Costing run (048): the longest a pallet may take to pack, in minutes (an hour, as its code says).
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('CostingsMaxPalletPackTime', '60');

-- Export to accounts (008): the folders its exports are written to (on this machine) and the
-- first day of an invoicing week.
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('DespatchExportPath', '/tmp'), ('PODExportPath', '/tmp'), ('Invoicing_FirstDayOfWeek', 'Monday');

-- Consignments (025, 068): the days an accreditation stays valid past its end, the weighbridge's
-- missing-delivery-note warning, the consignment pallet label (its printer on this machine, the
-- copies, its layout), and the own farm as a supplier with the setting that names it.
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('SupplierGracePeriod', '0'), ('DelNoteMissingWarning', 'False'),
    ('Consignment_Pallet_Label_Printer_Address', '127.0.0.1'), ('Consignment_Pallet_Label_Copies', '1');
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('Pallet_Label_Consignment', 'PALLET {Pallet_No}' || chr(10) || '{Consignment_PurchaseOrderNo}' || chr(10) || '{Product_Name}', 'Consignment pallet label'),
    ('Help_Own_Supplier', 'Tick when the produce comes from our own farm: the consignment is then received from the own-farm supplier.', 'Own supplier help');
INSERT INTO tblSUPPLIER (ID, Code, Name, Produce, HomeGrown) VALUES
    ('00000000-0000-0000-0000-0000000000f1', 'OWN', 'Own Farm', true, true);
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('OwnSupplier', '00000000-0000-0000-0000-0000000000f1');

-- Facility checks (010): the failure e-mail's subject and body ({CheckNumber}, {Facility}).
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('QA_Email_FacilityCheck_Fail_Subject', 'Facility check {CheckNumber} failed: {Facility}', 'Facility check failure e-mail subject'),
    ('QA_Email_FacilityCheck_Fail_Body', '<p>Facility check {CheckNumber} of {Facility} has failed and was signed off by a supervisor. The check report is attached.</p>', 'Facility check failure e-mail body');

-- Production pallet labels (043, 072): copies and layout.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_Pallet_Label_Copies', '1');
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('Pallet_Label_Production', 'PALLET {Pallet_No}' || chr(10) || '{Product_Name}', 'Production pallet label');

-- Standalone forecasting (050): how many days of harvests it shows and the default bags.
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('StaplesForecasting_NumberOfHarvestDays', '3'), ('StaplesForecasting_DefaultNumberOfBags', '0');

-- Despatch (051, 028): the despatch statuses the screens name, and the despatch and intake
-- settings they read as true/false.
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('NEW', 'Despatch', 'New', 1), ('HOLD', 'Despatch', 'On Hold', 2), ('PROGRESS', 'Despatch', 'In Progress', 3),
    ('READY', 'Despatch', 'Ready', 4), ('COMPLETE', 'Despatch', 'Complete', 5), ('CANCELLED', 'Despatch', 'Cancelled', 6);
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('AskManifestQuestionsBeforeLoading', 'False'), ('AskManifestQuestionsOnCreation', 'False'),
    ('AskManifestQuestionsSecondSet', 'False'), ('Despatch_Trailer_Audit', 'False'),
    ('EnableVehicleInspectionCheck', 'False'), ('UseDespatchPositiveRelease', 'False'),
    ('DeductTrayPalletDuringProduction', 'False'), ('Despatch_Qty_IsDecimal', 'False'),
    ('QA_Check_At_Intake', 'False');

-- Label room checks (069): the check statuses the screens name, and the site options they read
-- as true/false.
INSERT INTO tblSTATUS (Code, Type, Display, SortOrder) VALUES
    ('INPROG1', 'QA_LABELROOM', 'In Progress (Section 1)', 1), ('INPROG2', 'QA_LABELROOM', 'In Progress (Group 1)', 2),
    ('INPROG3', 'QA_LABELROOM', 'In Progress (Group 2)', 3), ('INPROG4', 'QA_LABELROOM', 'In Progress (Group 3)', 4),
    ('INPROG6', 'QA_LABELROOM', 'In Progress (Returns)', 5), ('COMPLETE', 'QA_LABELROOM', 'Complete', 6),
    ('INVALID', 'QA_LABELROOM', 'Invalid', 7);
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('QA_SkipSection3FlashLabels', 'False'), ('QA_SkipTimeOfCheck', 'False'),
    ('QA_RemoveBarcodeFromSection3', 'False'), ('QA_RemovePackedDateFromSection3', 'False'),
    ('QA_RemoveHarvestDateFromSection3', 'False'), ('QALabelRoomSection2TimesAllowEditing', 'False'),
    ('QA_UnrestrictedSection2LastImageEdit', 'False'), ('QA_LabelRoomCheckAllowCompleteEditing', 'False'),
    ('AllowEditingFirstSectionAdditionalRolls', 'False');

-- Production batch run by order (072): the rounding divergence it always reads as a number.
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('Production_RoudingAllowedDivergance', '0');

-- The mixed pallet's product (027, 028, 051; 059 keeps its code), in a system group of its own.
INSERT INTO tblPRODUCT_GROUP (ID, GroupCode, Name, SystemValue) VALUES
    ('00000000-0000-0000-0000-0000000000e1', 'MIXED', 'Mixed', true);
INSERT INTO tblPRODUCT (ID, ProductCode, Name, ProductGroup, UnitOfMeasure, LastModifiedBy)
SELECT '00000000-0000-0000-0000-0000000000e2', 'WELTERA_MIXED', 'Mixed', '00000000-0000-0000-0000-0000000000e1', ID,
       '00000000-0000-0000-0000-000000000001' FROM tblPRODUCT_UOM WHERE Name = 'MIXED';
-- The reserved repack supplier (033 keeps it) that production's raw pallets come from, and the
-- default haulier manifest (051) that despatches sit on until a haulier is given.
INSERT INTO tblSUPPLIER (ID, Code, Name, Produce, Haulier) VALUES
    ('00000000-0000-0000-0000-0000000000f2', 'REPACK', 'Repack', true, false),
    ('00000000-0000-0000-0000-0000000000f3', 'UNASSIGNED', 'Not Assigned', false, true);
INSERT INTO tblHAULIER_MANIFEST (ID, Supplier, DespatchDate, Comments, LastMofifiedBy) VALUES
    ('00000000-0000-0000-0000-0000000000d1', '00000000-0000-0000-0000-0000000000f3', '1900-01-01', 'Loading',
     '00000000-0000-0000-0000-000000000001');
-- Settings the jobs read as a product, supplier or manifest, a label printer's address (the label
-- printer stand-in), a true/false flag (off), a mode or a number; the mail server (stubs/Smtp) and
-- the recipients of the facility check failure and temperature-alert override e-mails, which the
-- program reads with decryption: rppsp_SETTINGS_Detail_Update stores an encrypted setting as given.
INSERT INTO tblSETTINGS (Setting, Value) VALUES
    ('Mixed_Product_Code', '00000000-0000-0000-0000-0000000000e2'),
    ('RepackSupplier', '00000000-0000-0000-0000-0000000000f2'),
    ('Haulier_Manifest_Default', '00000000-0000-0000-0000-0000000000d1'),
    ('Production_Touchscreen_Printer_Address', '127.0.0.1'), ('RDT_Auto_Printer_Address', '127.0.0.1'),
    ('QA_Allow_Bulk_Attribute_Copy', 'False'), ('QA_EatingQuality', 'False'), ('QA_ForeignMatter', 'False'),
    ('Production_Raw_Materual_Usage_Mode', 'AUTOORDERALLOCATIONBATCH'), ('DefaultPackagingWasteDeduction', '0'),
    ('SMTP Server', '127.0.0.1:2525'), ('SMTP Sender', 'enterprise@localhost'),
    ('QA_Email_Faility_Check_Recipients', 'qa@localhost'), ('TempreatureAlertOverrideRecipient', 'qa@localhost');

-- Production (072) and temperature-alert override e-mails (028, 072): {0} in the order messages is
-- a line break; in the e-mails {0} is the pallet, {1} who authorised, {2} the line (or order), {3} why.
INSERT INTO tblTEMPLATES (Template, Value, DisplayText) VALUES
    ('Production_Order_Not_Started', 'This order is not running.{0}Start the order before packing it.', 'Order not started'),
    ('Production_Order_Over_Allocated', 'This is more than the order still needs.{0}Pack it anyway?', 'Order over-allocated'),
    ('TempreatureAlertOverrideEmail', '<p>Pallet {0} was put on production line {2} outside its temperature limits, authorised by {1}.</p><p>Reason: {3}</p>', 'Temperature alert override e-mail body'),
    ('TempreatureAlertOverrideEmailSubject', 'Temperature alert overridden: pallet {0}', 'Temperature alert override e-mail subject'),
    ('TempreatureAlertOverrideEmailProductionOrder', '<p>Pallet {0} was allocated to production order {2} outside its temperature limits, authorised by {1}.</p><p>Reason: {3}</p>', 'Temperature alert override (order) e-mail body'),
    ('TempreatureAlertOverrideEmailProductionOrderSubj', 'Temperature alert overridden: pallet {0}', 'Temperature alert override (order) e-mail subject');

-- The business's own site (022 maintains it), and DefaultSite naming it: the site a person who is
-- not on site is clocked in at by an open line allocation (029, 052, 072) or an indirect task booking
-- (029, 052, 072).
INSERT INTO tblSITE (ID, Code, Name, LastModifiedBy) VALUES
    ('00000000-0000-0000-0000-0000000000c1', 'MAIN', 'Main Site', '00000000-0000-0000-0000-000000000001');
INSERT INTO tblSETTINGS (Setting, Value) VALUES ('DefaultSite', '00000000-0000-0000-0000-0000000000c1');
