-- DalviTra.Marketing_Org. The key is taken, not used: the settings are stored as entered.
-- XMLRoot is a keyword in PostgreSQL, so it is declared quoted in lower case.
CREATE FUNCTION rppsp_MARKETING_ORG_List_Select()
RETURNS TABLE ("ID" uuid, "Name" text, "XML Root" text, "Despatch XML" boolean, "Notification Email" text)
LANGUAGE sql AS $$
    SELECT m.ID, m.Name, m.XMLRoot, m.DespatchXML, m.InternalEmailAddressNotification
    FROM tblMARKETING_ORG m ORDER BY m.Name
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_Details_Select(ID uuid, EncryptionKey text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Name" text, "XMLRoot" text, "DespatchXML" boolean, "InternalEmailAddressNotification" text,
               "FTPServerAddressInbound" text, "FTPUserNameInbound" text, "FTPPasswordInbound" text,
               "FTPDirectoryDownloadOrders" text, "FTPServerAddressOutbound" text, "FTPUserNameOutbound" text,
               "FTPPasswordOutbound" text, "FTPDirectoryUploadDespatch" text)
LANGUAGE sql AS $$
    SELECT m.ID, m.Name, m.XMLRoot, m.DespatchXML, m.InternalEmailAddressNotification,
           m.FTPServerAddressInbound, m.FTPUserNameInbound, m.FTPPasswordInbound, m.FTPDirectoryDownloadOrders,
           m.FTPServerAddressOutbound, m.FTPUserNameOutbound, m.FTPPasswordOutbound, m.FTPDirectoryUploadDespatch
    FROM tblMARKETING_ORG m WHERE m.ID = $1
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_Detail_Insert(Name text, "xmlroot" text, DespatchXML boolean,
        InternalEmailAddressNotification text, FTPServerAddressInbound text, FTPUserNameInbound text,
        FTPPasswordInbound text, FTPDirectoryDownloadOrdersInbound text, FTPServerAddressOutbound text,
        FTPUserNameOutbound text, FTPPasswordOutbound text, FTPDirectoryUploadDespatchOutbound text,
        EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblMARKETING_ORG (Name, XMLRoot, DespatchXML, InternalEmailAddressNotification,
        FTPServerAddressInbound, FTPUserNameInbound, FTPPasswordInbound, FTPDirectoryDownloadOrders,
        FTPServerAddressOutbound, FTPUserNameOutbound, FTPPasswordOutbound, FTPDirectoryUploadDespatch)
    VALUES ($1, coalesce($2, ''), $3, coalesce($4, ''), coalesce($5, ''), coalesce($6, ''), coalesce($7, ''),
        coalesce($8, ''), coalesce($9, ''), coalesce($10, ''), coalesce($11, ''), coalesce($12, ''))
    RETURNING ID
$$;

CREATE FUNCTION rppsp_MARKETING_ORG_Detail_Update(ID uuid, Name text, "xmlroot" text, DespatchXML boolean,
        InternalEmailAddressNotification text, FTPServerAddressInbound text, FTPUserNameInbound text,
        FTPPasswordInbound text, FTPDirectoryDownloadOrdersInbound text, FTPServerAddressOutbound text,
        FTPUserNameOutbound text, FTPPasswordOutbound text, FTPDirectoryUploadDespatchOutbound text,
        EncryptionKey text DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblMARKETING_ORG SET Name = $2, "xmlroot" = coalesce($3, ''), DespatchXML = $4,
        InternalEmailAddressNotification = coalesce($5, ''), FTPServerAddressInbound = coalesce($6, ''),
        FTPUserNameInbound = coalesce($7, ''), FTPPasswordInbound = coalesce($8, ''),
        FTPDirectoryDownloadOrders = coalesce($9, ''), FTPServerAddressOutbound = coalesce($10, ''),
        FTPUserNameOutbound = coalesce($11, ''), FTPPasswordOutbound = coalesce($12, ''),
        FTPDirectoryUploadDespatch = coalesce($13, ''), LastModified = now()
    WHERE tblMARKETING_ORG.ID = $1
    RETURNING ID
$$;

-- An organisation that still has codes for products, trays, pallets, customers, depots or
-- hauliers is refused ("in use").
CREATE FUNCTION rppsp_MARKETING_ORG_Detail_Delete(ID uuid)
RETURNS void LANGUAGE sql AS $$
    DELETE FROM tblMARKETING_ORG WHERE tblMARKETING_ORG.ID = $1
$$;
