-- DalviTra.QA_Product_Check, in its plainest form: the checks added between two dates (the
-- invalidated ones too when asked), narrowed by pallet, product group, product and production
-- order when given, and one check. The user key is taken, not used.
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_List_Select(EncryptionKey text, DateFrom timestamp, DateTo timestamp,
    Invalid boolean, Pallet uuid DEFAULT NULL, ProductGroup uuid DEFAULT NULL, Product uuid DEFAULT NULL,
    ProductionOrder uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" integer, "Date" timestamp, "Pallet" integer, "Production Order" integer,
               "Product" text, "Status" text, "StatusID" uuid, "Quality Score" integer, "Invalidated" boolean,
               "Added By" text)
LANGUAGE sql AS $$
    SELECT q.ID, q.Number, q.AddedDate, p.Number, o.Number, pr.Name, s.Display, q.Status, q.QualityScore, q.Invalidated,
           coalesce(u.Name, '')
    FROM tblQA_PRODUCT_CHECK_HEADER q
    JOIN tblSTATUS s ON s.ID = q.Status
    LEFT JOIN tblPALLET p ON p.ID = q.Pallet
    LEFT JOIN tblPRODUCTION_ORDER o ON o.ID = q.ProductionOrder
    LEFT JOIN tblPRODUCT pr ON pr.ID = coalesce(p.Product, o.Product)
    LEFT JOIN tblUSERS u ON u.ID = q.AddedBy
    WHERE q.AddedDate BETWEEN $2 AND $3 AND ($4 OR NOT q.Invalidated)
      AND ($5 IS NULL OR q.Pallet = $5) AND ($6 IS NULL OR pr.ProductGroup = $6) AND ($7 IS NULL OR pr.ID = $7)
      AND ($8 IS NULL OR q.ProductionOrder = $8)
    ORDER BY q.AddedDate
$$;

CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Header_Select(ID uuid)
RETURNS TABLE ("ID" uuid, "Number" integer, "Pallet" uuid, "ProductionOrder" uuid, "Status" uuid, "Invalidated" boolean,
               "Comments" text, "AddedBy" uuid, "AddedDate" timestamp, "LastModifiedBy" uuid, "LastModified" timestamp,
               "FinishedProductCheck" boolean, "MaxComputedCount" integer, "QualityScore" integer,
               "ComputedCount1" integer, "ComputedCount2" integer, "ComputedCount3" integer, "ComputedCount4" integer,
               "ReviewCheck" boolean, "ReviewComment" text, "Quantity" numeric, "OriginalQACheck" uuid,
               "Signature" bytea, "SecondSignature" bytea, "ForeignMatter_Soil" boolean, "ForeignMatter_Straw" boolean,
               "ForeignMatter_Leaf" boolean, "ForeignMatter_Insects" boolean, "ForeignMatter_Other" boolean,
               "EatingQuality_Sweet" boolean, "EatingQuality_Bland" boolean, "EatingQuality_Watery" boolean,
               "EatingQuality_Tainted" boolean, "EatingQuality_Acidic" boolean, "ReviewSignature" bytea,
               "SecondReviewSignature" bytea, "OriginalQualityScore" integer, "OriginalStatus" uuid, "Variety" text)
LANGUAGE sql AS $$
    SELECT q.ID, q.Number, q.Pallet, q.ProductionOrder, q.Status, q.Invalidated, q.Comments, q.AddedBy, q.AddedDate,
           q.LastModifiedBy, q.LastModified, q.FinishedProductCheck, q.MaxComputedCount, q.QualityScore,
           q.ComputedCount1, q.ComputedCount2, q.ComputedCount3, q.ComputedCount4, q.ReviewCheck, q.ReviewComment,
           q.Quantity, q.OriginalQACheck, q.Signature, q.SecondSignature, q.ForeignMatter_Soil, q.ForeignMatter_Straw,
           q.ForeignMatter_Leaf, q.ForeignMatter_Insects, q.ForeignMatter_Other, q.EatingQuality_Sweet,
           q.EatingQuality_Bland, q.EatingQuality_Watery, q.EatingQuality_Tainted, q.EatingQuality_Acidic,
           q.ReviewSignature, q.SecondReviewSignature, q.OriginalQualityScore, q.OriginalStatus, q.Variety
    FROM tblQA_PRODUCT_CHECK_HEADER q WHERE q.ID = $1
$$;
