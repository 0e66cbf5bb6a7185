-- Temperature alerts raised on pallets (Pallet_Temperature_Alert): the temperature that raised
-- the alert, whether it is still active, and who cleared it with which comments.
CREATE TABLE tblPALLET_TEMPERATURE_ALERTS (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL REFERENCES tblPALLET (ID),
    Temperature numeric(18, 4) NOT NULL,
    IsTooHot boolean NOT NULL DEFAULT true,
    TemperatureCheckFailCount integer NOT NULL DEFAULT 1,
    CurrentlyActive boolean NOT NULL DEFAULT true,
    Comments text NOT NULL DEFAULT '',
    DisabledBy uuid REFERENCES tblUSERS (ID),
    DateAlertLogged timestamp NOT NULL DEFAULT now(),
    LastModified timestamp NOT NULL DEFAULT now()
);
