-- The reasons a customer gives for not accepting despatched goods (proof of delivery), each with a
-- code of its own.
CREATE TABLE tblDESPATCH_POD_REJECTION_REASON (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    RejectionCode text NOT NULL UNIQUE,
    Description text NOT NULL DEFAULT '',
    LastModifiedBy uuid NOT NULL,
    LastModified timestamp NOT NULL DEFAULT now()
);
