-- DalviTra.External.Loading_Bay_Posting (032). The postings of a day, with the names of their bay,
-- customers and depots: with ActiveOnly the newest posting of each bay (a cleared bay left out),
-- else every posting saved for that day, newest first.
CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_POSTING_List(DateOfInstruction timestamp, ActiveOnly boolean)
RETURNS TABLE ("ID" uuid, "Bay No" integer, "Bay" text, "Customer 1" text, "Depot 1" text, "Instructions 1" text,
               "Customer 2" text, "Depot 2" text, "Instructions 2" text, "Customer 3" text, "Depot 3" text,
               "Instructions 3" text, "Customer 4" text, "Depot 4" text, "Instructions 4" text,
               "Date Of Instruction" date, "Depot Delivery Date" date, "Last Modified" timestamp, "Modified By" text)
LANGUAGE sql AS $$
    SELECT p.ID, b.BayNo, b.Name, c1.Name, d1.Name, p.Instructions1, c2.Name, d2.Name, p.Instructions2,
           c3.Name, d3.Name, p.Instructions3, c4.Name, d4.Name, p.Instructions4,
           p.DateOfInstruction::date, p.DepotDeliveryDate::date, p.LastModified, u.Username
    FROM tblLOADING_BAY_POSTING p JOIN tblLOADING_BAY b ON b.ID = p.Bay
    LEFT JOIN tblCUSTOMER c1 ON c1.ID = p.Customer1 LEFT JOIN tblCUSTOMER_DEPOT d1 ON d1.ID = p.Depot1
    LEFT JOIN tblCUSTOMER c2 ON c2.ID = p.Customer2 LEFT JOIN tblCUSTOMER_DEPOT d2 ON d2.ID = p.Depot2
    LEFT JOIN tblCUSTOMER c3 ON c3.ID = p.Customer3 LEFT JOIN tblCUSTOMER_DEPOT d3 ON d3.ID = p.Depot3
    LEFT JOIN tblCUSTOMER c4 ON c4.ID = p.Customer4 LEFT JOIN tblCUSTOMER_DEPOT d4 ON d4.ID = p.Depot4
    LEFT JOIN tblUSERS u ON u.ID = p.LastModifiedBy
    WHERE ($1 IS NULL OR p.DateOfInstruction::date = $1::date)
      AND (NOT $2 OR (p.Customer1 IS NOT NULL AND NOT EXISTS (
          SELECT 1 FROM tblLOADING_BAY_POSTING n
          WHERE n.Bay = p.Bay AND n.DateOfInstruction::date = p.DateOfInstruction::date AND n.LastModified > p.LastModified)))
    ORDER BY b.BayNo, p.LastModified DESC
$$;

-- The office's view: the postings in force for the day (Audit false) or every posting saved for
-- it (Audit true), of one bay or (no bay) of all.
CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_POSTING_OFFICE_List(DateOfInstruction timestamp, Bay uuid, Audit boolean)
RETURNS TABLE ("ID" uuid, "Bay No" integer, "Bay" text, "Customer 1" text, "Depot 1" text, "Instructions 1" text,
               "Customer 2" text, "Depot 2" text, "Instructions 2" text, "Customer 3" text, "Depot 3" text,
               "Instructions 3" text, "Customer 4" text, "Depot 4" text, "Instructions 4" text,
               "Date Of Instruction" date, "Depot Delivery Date" date, "Last Modified" timestamp, "Modified By" text)
LANGUAGE sql AS $$
    SELECT l.* FROM rppsp_EXTERNAL_LOADING_BAY_POSTING_List($1, NOT $3) l
    WHERE $2 IS NULL OR l."ID" IN (SELECT p.ID FROM tblLOADING_BAY_POSTING p WHERE p.Bay = $2)
$$;

CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_POSTING_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Bay" uuid, "DateOfInstruction" timestamp, "DepotDeliveryDate" timestamp,
               "Customer1" uuid, "Customer2" uuid, "Customer3" uuid, "Customer4" uuid,
               "Depot1" uuid, "Depot2" uuid, "Depot3" uuid, "Depot4" uuid,
               "Instructions1" text, "Instructions2" text, "Instructions3" text, "Instructions4" text,
               "LastModifiedBy" uuid, "LastModified" timestamp)
LANGUAGE sql AS $$
    SELECT p.ID, p.Bay, p.DateOfInstruction, p.DepotDeliveryDate, p.Customer1, p.Customer2, p.Customer3, p.Customer4,
           p.Depot1, p.Depot2, p.Depot3, p.Depot4, p.Instructions1, p.Instructions2, p.Instructions3, p.Instructions4,
           p.LastModifiedBy, p.LastModified
    FROM tblLOADING_BAY_POSTING p WHERE p.ID = $1
$$;

-- Every save adds a posting; the new ID comes back.
CREATE FUNCTION rppsp_EXTERNAL_LOADING_BAY_POSTING_Detail_Insert(Bay uuid, Instructions1 text, Instructions2 text,
    Instructions3 text, Instructions4 text, LastModifiedBy uuid, DateOfInstruction timestamp,
    Customer1 uuid, Customer2 uuid, Customer3 uuid, Customer4 uuid,
    Depot1 uuid, Depot2 uuid, Depot3 uuid, Depot4 uuid, DepotDeliveryDate timestamp)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLOADING_BAY_POSTING (Bay, Instructions1, Instructions2, Instructions3, Instructions4, LastModifiedBy,
        DateOfInstruction, Customer1, Customer2, Customer3, Customer4, Depot1, Depot2, Depot3, Depot4, DepotDeliveryDate)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16) RETURNING ID
$$;
