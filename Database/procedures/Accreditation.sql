-- GracePeriod is taken and not used: Supplier.EvaluateAccreditations applies it to the dates itself.
CREATE FUNCTION rppsp_ACCREDITATION_List_Select(Supplier uuid DEFAULT NULL, GracePeriod integer DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "Start Date" date, "End Date" date, "Active" boolean)
LANGUAGE sql AS $$
    SELECT a.ID, a.Name, a.StartDate, a.EndDate, a.Active
    FROM tblACCREDITATION a WHERE $1 IS NULL OR a.Supplier = $1
    ORDER BY a.Name, a.StartDate
$$;

-- The certificate file is sent only when asked for.
CREATE FUNCTION rppsp_ACCREDITATION_Select(ID uuid, ReturnCertificate boolean DEFAULT true)
RETURNS TABLE ("ID" uuid, "Supplier" uuid, "Name" text, "Start Date" date, "End Date" date, "Active" boolean,
    "Logo" bytea, "Certificate" bytea, "CertificateFileName" text, "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT a.ID, a.Supplier, a.Name, a.StartDate, a.EndDate, a.Active, a.Logo,
        CASE WHEN $2 THEN a.Certificate END, a.CertificateFileName, a.LastModifiedBy, a.LastModified
    FROM tblACCREDITATION a WHERE a.ID = $1
$$;

-- Save leaves out a logo, certificate or file name that is not set: it is then stored empty.
CREATE FUNCTION rppsp_ACCREDITATION_Insert(Supplier uuid, Name text, StartDate date, EndDate date, Active boolean,
    LastModifiedBy uuid, LastModified timestamp, Logo bytea DEFAULT NULL, Certificate bytea DEFAULT NULL,
    CertificateFileName text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblACCREDITATION (Supplier, Name, StartDate, EndDate, Active, LastModifiedBy, LastModified, Logo,
        Certificate, CertificateFileName)
    VALUES ($1, coalesce($2, ''), $3, $4, $5, $6, $7, $8, $9, $10)
    RETURNING ID
$$;

CREATE FUNCTION rppsp_ACCREDITATION_Update(ID uuid, Supplier uuid, Name text, StartDate date, EndDate date,
    Active boolean, LastModifiedBy uuid, LastModified timestamp, Logo bytea DEFAULT NULL,
    Certificate bytea DEFAULT NULL, CertificateFileName text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblACCREDITATION SET Supplier = $2, Name = coalesce($3, ''), StartDate = $4, EndDate = $5, Active = $6,
        LastModifiedBy = $7, LastModified = $8, Logo = $9, Certificate = $10, CertificateFileName = $11
    WHERE tblACCREDITATION.ID = $1
    RETURNING ID
$$;

CREATE FUNCTION rppsp_ACCREDITATION_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblACCREDITATION WHERE tblACCREDITATION.ID = $1
$$;
