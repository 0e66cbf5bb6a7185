-- DalviTra.Label_Room_Check_Header: label room checks (tblLabel_Room_Check_Header).
-- The checks dated from the given day on, with the invalidated ones only when asked for; the
-- list screen hides the ID and shows the reason only with the invalidated ones.
CREATE FUNCTION rppsp_LABEL_ROOM_CHECK_HEADER_List_Select(Section1Date timestamp,
        Invalidated boolean DEFAULT false)
RETURNS TABLE ("ID" uuid, "Number" integer, "Date" timestamp, "Product" text, "Label" text, "Customer" text,
               "Grower" text, "Qty To Print" integer, "Rolls" integer, "Status" text, "Invalidated Reason" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.Section1Date, p.Name, l.Name, c.Name, g.Name, h.QuantityToPrint, h.NumberOfRolls,
           s.Display, h.InvalidateReason
    FROM tblLabel_Room_Check_Header h
    LEFT JOIN tblPRODUCT p ON p.ID = h.Product
    LEFT JOIN tblPRODUCT l ON l.ID = h.Label
    LEFT JOIN tblCUSTOMER c ON c.ID = h.Customer
    LEFT JOIN tblSUPPLIER g ON g.ID = h.Grower
    LEFT JOIN tblSTATUS s ON s.ID = h.Status
    WHERE h.Section1Date >= date_trunc('day', $1) AND (coalesce($2, false) OR NOT h.Invalidate)
    ORDER BY h.Number DESC
$$;

CREATE FUNCTION rppsp_LABEL_ROOM_CHECK_HEADER_Detail_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Section1Date" timestamp, "Product" uuid, "Label" uuid,
        "LabelType" uuid, "Variety" uuid, "Customer" uuid, "Grower" uuid, "Country" uuid, "Region" uuid,
        "WherePrinted" text, "DepotDeliveryDate" timestamp, "QuantityToPrint" integer,
        "NumberOfRolls" integer, "QtyReturned" integer, "ReturnRollTime" timestamp,
        "Section1CompletedBy" uuid, "Section1LastModified" timestamp, "Section1Signature" bytea,
        "Status" uuid, "StartTime" timestamp, "TimeOfFirstCheck" timestamp, "TimeOfCheck" timestamp,
        "PrePrintedFilmFinalCheck" boolean, "DoLabelsMatch" boolean, "Section2Signature1stLabel" bytea,
        "Section2Signature" bytea, "Section2FirstImage" bytea, "Section2LastImage" bytea,
        "Section3Chk1Customer" text, "Section3Chk2Customer" text, "Section3Chk3Customer" text,
        "Section3Chk1Product" text, "Section3Chk2Product" text, "Section3Chk3Product" text,
        "Section3Chk1Variety" text, "Section3Chk2Variety" text, "Section3Chk3Variety" text,
        "Section3Chk1DepotDate" timestamp, "Section3Chk2DepotDate" timestamp,
        "Section3Chk3DepotDate" timestamp, "Section3Chk1DisplayUntil" timestamp,
        "Section3Chk2DisplayUntil" timestamp, "Section3Chk3DisplayUntil" timestamp,
        "Section3Chk1BestBefore" timestamp, "Section3Chk2BestBefore" timestamp,
        "Section3Chk3BestBefore" timestamp, "Section3Chk1Price" numeric, "Section3Chk2Price" numeric,
        "Section3Chk3Price" numeric, "Section3Chk1SupplierCode" text, "Section3Chk2SupplierCode" text,
        "Section3Chk3SupplierCode" text, "Section3Chk1Class" text, "Section3Chk2Class" text,
        "Section3Chk3Class" text, "Section3Chk1BarCode" text, "Section3Chk2BarCode" text,
        "Section3Chk3BarCode" text, "Section3Chk1PunnetWeight" text, "Section3Chk2PunnetWeight" text,
        "Section3Chk3PunnetWeight" text, "Section3Chk1Scan" text, "Section3Chk2Scan" text,
        "Section3Chk3Scan" text, "Section3Chk1NoOfRolls" integer, "Section3Chk2NoOfRolls" integer,
        "Section3Chk3NoOfRolls" integer, "Section3Chk1AllSame" boolean, "Section3Chk2AllSame" boolean,
        "Section3Chk3AllSame" boolean, "Section3Chk1Flash" text, "Section3Chk2Flash" text,
        "Section3Chk3Flash" text, "Section3_FlashLabelsCorrect1" boolean,
        "Section3_FlashLabelsCorrect2" boolean, "Section3_FlashLabelsCorrect3" boolean,
        "Section3Chk1DoesLabelScan" boolean, "Section3Chk1PackedDate" timestamp,
        "Section3Chk1HarvestDate" timestamp, "Section3FilmReelNumber" text, "Section3Chk1Sig" bytea,
        "Section3Chk2Sig" bytea, "Section3Chk3Sig" bytea, "Section3Complete" boolean,
        "Invalidate" boolean, "InvalidateReason" text)
LANGUAGE sql AS $$
    SELECT h.ID, h.Number, h.Section1Date, h.Product, h.Label, h.LabelType, h.Variety, h.Customer,
        h.Grower, h.Country, h.Region, h.WherePrinted, h.DepotDeliveryDate, h.QuantityToPrint,
        h.NumberOfRolls, h.QtyReturned, h.ReturnRollTime, h.Section1CompletedBy, h.Section1LastModified,
        h.Section1Signature, h.Status, h.StartTime, h.TimeOfFirstCheck, h.TimeOfCheck,
        h.PrePrintedFilmFinalCheck, h.DoLabelsMatch, h.Section2Signature1stLabel, h.Section2Signature,
        h.Section2FirstImage, h.Section2LastImage, h.Section3Chk1Customer, h.Section3Chk2Customer,
        h.Section3Chk3Customer, h.Section3Chk1Product, h.Section3Chk2Product, h.Section3Chk3Product,
        h.Section3Chk1Variety, h.Section3Chk2Variety, h.Section3Chk3Variety, h.Section3Chk1DepotDate,
        h.Section3Chk2DepotDate, h.Section3Chk3DepotDate, h.Section3Chk1DisplayUntil,
        h.Section3Chk2DisplayUntil, h.Section3Chk3DisplayUntil, h.Section3Chk1BestBefore,
        h.Section3Chk2BestBefore, h.Section3Chk3BestBefore, h.Section3Chk1Price, h.Section3Chk2Price,
        h.Section3Chk3Price, h.Section3Chk1SupplierCode, h.Section3Chk2SupplierCode,
        h.Section3Chk3SupplierCode, h.Section3Chk1Class, h.Section3Chk2Class, h.Section3Chk3Class,
        h.Section3Chk1BarCode, h.Section3Chk2BarCode, h.Section3Chk3BarCode, h.Section3Chk1PunnetWeight,
        h.Section3Chk2PunnetWeight, h.Section3Chk3PunnetWeight, h.Section3Chk1Scan, h.Section3Chk2Scan,
        h.Section3Chk3Scan, h.Section3Chk1NoOfRolls, h.Section3Chk2NoOfRolls, h.Section3Chk3NoOfRolls,
        h.Section3Chk1AllSame, h.Section3Chk2AllSame, h.Section3Chk3AllSame, h.Section3Chk1Flash,
        h.Section3Chk2Flash, h.Section3Chk3Flash, h.Section3_FlashLabelsCorrect1,
        h.Section3_FlashLabelsCorrect2, h.Section3_FlashLabelsCorrect3, h.Section3Chk1DoesLabelScan,
        h.Section3Chk1PackedDate, h.Section3Chk1HarvestDate, h.Section3FilmReelNumber,
        h.Section3Chk1Sig, h.Section3Chk2Sig, h.Section3Chk3Sig, h.Section3Complete, h.Invalidate,
        h.InvalidateReason
    FROM tblLabel_Room_Check_Header h WHERE h.ID = $1
$$;

-- A new check (section 1 and the first label); the parameters left out (an empty key, no last
-- image) are stored empty.
CREATE FUNCTION rppsp_LABEL_ROOM_CHECK_HEADER_Insert(
        QuantityToPrint integer DEFAULT NULL, NumberOfRolls integer DEFAULT NULL,
        Section2Signature1stLabel bytea DEFAULT NULL, Section2LastImage bytea DEFAULT NULL,
        Section2FirstImage bytea DEFAULT NULL, StartTime timestamp DEFAULT NULL,
        TimeOfFirstCheck timestamp DEFAULT NULL, PrePrintedFilmFinalCheck boolean DEFAULT NULL,
        TimeOfCheck timestamp DEFAULT NULL, DoLabelsMatch boolean DEFAULT NULL,
        Status uuid DEFAULT NULL, Section2Signature bytea DEFAULT NULL, Variety uuid DEFAULT NULL,
        Region uuid DEFAULT NULL, Country uuid DEFAULT NULL, Customer uuid DEFAULT NULL,
        Section1Date timestamp DEFAULT NULL, Product uuid DEFAULT NULL,
        DepotDeliveryDate timestamp DEFAULT NULL, Grower uuid DEFAULT NULL,
        WherePrinted text DEFAULT NULL, Section1CompletedBy uuid DEFAULT NULL,
        LabelType uuid DEFAULT NULL, Label uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    INSERT INTO tblLabel_Room_Check_Header (
        QuantityToPrint, NumberOfRolls, Section2Signature1stLabel, Section2LastImage,
        Section2FirstImage, StartTime, TimeOfFirstCheck, PrePrintedFilmFinalCheck, TimeOfCheck,
        DoLabelsMatch, Status, Section2Signature, Variety, Region, Country, Customer, Section1Date,
        Product, DepotDeliveryDate, Grower, WherePrinted, Section1CompletedBy, LabelType, Label)
    VALUES ($1, $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21,
        $22, $23, $24)
    RETURNING ID
$$;

-- Writes the whole check. A picture or signature left out (the screen sends none for a box it
-- has locked) keeps the stored one; an answer left out (N/A) is stored empty.
CREATE FUNCTION rppsp_LABEL_ROOM_CHECK_HEADER_Update(ID uuid,
        QtyReturned integer DEFAULT NULL, ReturnRollTime timestamp DEFAULT NULL,
        StartTime timestamp DEFAULT NULL, PrePrintedFilmFinalCheck boolean DEFAULT NULL,
        TimeOfFirstCheck timestamp DEFAULT NULL, TimeOfCheck timestamp DEFAULT NULL,
        DoLabelsMatch boolean DEFAULT NULL, Section1Signature bytea DEFAULT NULL,
        Section2Signature1stLabel bytea DEFAULT NULL, Section2LastImage bytea DEFAULT NULL,
        Section2FirstImage bytea DEFAULT NULL, Section3Chk1Variety text DEFAULT NULL,
        Section3Chk2Variety text DEFAULT NULL, Section3Chk3Variety text DEFAULT NULL,
        Section3Chk1Customer text DEFAULT NULL, Section3Chk2Customer text DEFAULT NULL,
        Section3Chk3Customer text DEFAULT NULL, Section3Chk1Product text DEFAULT NULL,
        Section3Chk2Product text DEFAULT NULL, Section3Chk3Product text DEFAULT NULL,
        Section3Chk1DepotDate timestamp DEFAULT NULL, Section3Chk2DepotDate timestamp DEFAULT NULL,
        Section3Chk3DepotDate timestamp DEFAULT NULL, Section3Chk1DisplayUntil timestamp DEFAULT NULL,
        Section3Chk2DisplayUntil timestamp DEFAULT NULL,
        Section3Chk3DisplayUntil timestamp DEFAULT NULL, Section3Chk1BestBefore timestamp DEFAULT NULL,
        Section3Chk2BestBefore timestamp DEFAULT NULL, Section3Chk3BestBefore timestamp DEFAULT NULL,
        Section3Chk1Price numeric DEFAULT NULL, Section3Chk2Price numeric DEFAULT NULL,
        Section3Chk3Price numeric DEFAULT NULL, Section3Chk1SupplierCode text DEFAULT NULL,
        Section3Chk2SupplierCode text DEFAULT NULL, Section3Chk3SupplierCode text DEFAULT NULL,
        Section3Chk1Class text DEFAULT NULL, Section3Chk2Class text DEFAULT NULL,
        Section3Chk3Class text DEFAULT NULL, Section3Chk1BarCode text DEFAULT NULL,
        Section3Chk2BarCode text DEFAULT NULL, Section3Chk3BarCode text DEFAULT NULL,
        Section3Chk1PunnetWeight text DEFAULT NULL, Section3Chk2PunnetWeight text DEFAULT NULL,
        Section3Chk3PunnetWeight text DEFAULT NULL, Section3Chk1Scan text DEFAULT NULL,
        Section3Chk2Scan text DEFAULT NULL, Section3Chk3Scan text DEFAULT NULL,
        Section3Chk1NoOfRolls integer DEFAULT NULL, Section3Chk2NoOfRolls integer DEFAULT NULL,
        Section3Chk3NoOfRolls integer DEFAULT NULL, Section3Chk1AllSame boolean DEFAULT NULL,
        Section3Chk2AllSame boolean DEFAULT NULL, Section3Chk3AllSame boolean DEFAULT NULL,
        Section3FilmReelNumber text DEFAULT NULL, Section3Chk1Sig bytea DEFAULT NULL,
        Section3Chk2Sig bytea DEFAULT NULL, Section3Chk3Sig bytea DEFAULT NULL,
        Section3Complete boolean DEFAULT NULL, Invalidate boolean DEFAULT NULL,
        InvalidateReason text DEFAULT NULL, QuantityToPrint integer DEFAULT NULL,
        NumberOfRolls integer DEFAULT NULL, Section3Chk1Flash text DEFAULT NULL,
        Section3Chk2Flash text DEFAULT NULL, Section3Chk3Flash text DEFAULT NULL,
        Section3_FlashLabelsCorrect1 boolean DEFAULT NULL,
        Section3_FlashLabelsCorrect2 boolean DEFAULT NULL,
        Section3_FlashLabelsCorrect3 boolean DEFAULT NULL,
        Section3Chk1DoesLabelScan boolean DEFAULT NULL, Section3Chk1HarvestDate timestamp DEFAULT NULL,
        Section3Chk1PackedDate timestamp DEFAULT NULL, Status uuid DEFAULT NULL,
        Section2Signature bytea DEFAULT NULL, Variety uuid DEFAULT NULL, Region uuid DEFAULT NULL,
        Country uuid DEFAULT NULL, Customer uuid DEFAULT NULL, Section1Date timestamp DEFAULT NULL,
        Product uuid DEFAULT NULL, DepotDeliveryDate timestamp DEFAULT NULL, Grower uuid DEFAULT NULL,
        WherePrinted text DEFAULT NULL, Section1CompletedBy uuid DEFAULT NULL,
        LabelType uuid DEFAULT NULL, Label uuid DEFAULT NULL)
RETURNS uuid LANGUAGE sql AS $$
    UPDATE tblLabel_Room_Check_Header SET
        QtyReturned = $2, ReturnRollTime = $3, StartTime = $4, PrePrintedFilmFinalCheck = $5,
        TimeOfFirstCheck = $6, TimeOfCheck = $7, DoLabelsMatch = $8,
        Section1Signature = coalesce($9, tblLabel_Room_Check_Header.Section1Signature),
        Section2Signature1stLabel = coalesce($10, tblLabel_Room_Check_Header.Section2Signature1stLabel),
        Section2LastImage = coalesce($11, tblLabel_Room_Check_Header.Section2LastImage),
        Section2FirstImage = coalesce($12, tblLabel_Room_Check_Header.Section2FirstImage),
        Section3Chk1Variety = $13, Section3Chk2Variety = $14, Section3Chk3Variety = $15,
        Section3Chk1Customer = $16, Section3Chk2Customer = $17, Section3Chk3Customer = $18,
        Section3Chk1Product = $19, Section3Chk2Product = $20, Section3Chk3Product = $21,
        Section3Chk1DepotDate = $22, Section3Chk2DepotDate = $23, Section3Chk3DepotDate = $24,
        Section3Chk1DisplayUntil = $25, Section3Chk2DisplayUntil = $26, Section3Chk3DisplayUntil = $27,
        Section3Chk1BestBefore = $28, Section3Chk2BestBefore = $29, Section3Chk3BestBefore = $30,
        Section3Chk1Price = $31, Section3Chk2Price = $32, Section3Chk3Price = $33,
        Section3Chk1SupplierCode = $34, Section3Chk2SupplierCode = $35, Section3Chk3SupplierCode = $36,
        Section3Chk1Class = $37, Section3Chk2Class = $38, Section3Chk3Class = $39,
        Section3Chk1BarCode = $40, Section3Chk2BarCode = $41, Section3Chk3BarCode = $42,
        Section3Chk1PunnetWeight = $43, Section3Chk2PunnetWeight = $44, Section3Chk3PunnetWeight = $45,
        Section3Chk1Scan = $46, Section3Chk2Scan = $47, Section3Chk3Scan = $48,
        Section3Chk1NoOfRolls = $49, Section3Chk2NoOfRolls = $50, Section3Chk3NoOfRolls = $51,
        Section3Chk1AllSame = $52, Section3Chk2AllSame = $53, Section3Chk3AllSame = $54,
        Section3FilmReelNumber = $55,
        Section3Chk1Sig = coalesce($56, tblLabel_Room_Check_Header.Section3Chk1Sig),
        Section3Chk2Sig = coalesce($57, tblLabel_Room_Check_Header.Section3Chk2Sig),
        Section3Chk3Sig = coalesce($58, tblLabel_Room_Check_Header.Section3Chk3Sig),
        Section3Complete = $59, Invalidate = $60, InvalidateReason = $61, QuantityToPrint = $62,
        NumberOfRolls = $63, Section3Chk1Flash = $64, Section3Chk2Flash = $65, Section3Chk3Flash = $66,
        Section3_FlashLabelsCorrect1 = $67, Section3_FlashLabelsCorrect2 = $68,
        Section3_FlashLabelsCorrect3 = $69, Section3Chk1DoesLabelScan = $70,
        Section3Chk1HarvestDate = $71, Section3Chk1PackedDate = $72, Status = $73,
        Section2Signature = coalesce($74, tblLabel_Room_Check_Header.Section2Signature), Variety = $75,
        Region = $76, Country = $77, Customer = $78, Section1Date = $79, Product = $80,
        DepotDeliveryDate = $81, Grower = $82, WherePrinted = $83, Section1CompletedBy = $84,
        LabelType = $85, Label = $86,
        Section1LastModified = now()
    WHERE tblLabel_Room_Check_Header.ID = $1
    RETURNING ID
$$;
