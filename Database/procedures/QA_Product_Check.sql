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

-- A new check: its number is returned as numeric, the type QA_Product_Check.Save reads it as.
-- AddedDate and OriginalQACheck come only with a review re-check.
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Header_Insert(Comments text, FinishedProductCheck boolean, MaxComputedCount integer,
    ForeignMatter_Soil boolean, ForeignMatter_Straw boolean, ForeignMatter_Leaf boolean, ForeignMatter_Insects boolean,
    ForeignMatter_Other boolean, EatingQuality_Sweet boolean, EatingQuality_Bland boolean, EatingQuality_Watery boolean,
    EatingQuality_Tainted boolean, EatingQuality_Acidic boolean, ComputedCount1 integer, ComputedCount2 integer,
    ComputedCount3 integer, ComputedCount4 integer, ReviewCheck boolean, Quantity numeric, QualityScore integer,
    Status uuid, AddedBy uuid, Pallet uuid DEFAULT NULL, ProductionOrder uuid DEFAULT NULL, Signature bytea DEFAULT NULL,
    SecondSignature bytea DEFAULT NULL, Variety text DEFAULT NULL, AddedDate timestamp DEFAULT NULL,
    OriginalQACheck uuid DEFAULT NULL, ReviewComment text DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Number" numeric)
LANGUAGE sql AS $$
    INSERT INTO tblQA_PRODUCT_CHECK_HEADER (Comments, FinishedProductCheck, MaxComputedCount, ForeignMatter_Soil,
        ForeignMatter_Straw, ForeignMatter_Leaf, ForeignMatter_Insects, ForeignMatter_Other, EatingQuality_Sweet,
        EatingQuality_Bland, EatingQuality_Watery, EatingQuality_Tainted, EatingQuality_Acidic, ComputedCount1,
        ComputedCount2, ComputedCount3, ComputedCount4, ReviewCheck, Quantity, QualityScore, Status, AddedBy, LastModifiedBy,
        Pallet, ProductionOrder, Signature, SecondSignature, Variety, AddedDate, OriginalQACheck, ReviewComment)
    VALUES (coalesce($1, ''), $2, $3, $4, $5, $6, $7, $8, $9, $10, $11, $12, $13, $14, $15, $16, $17, $18, $19, $20, $21, $22,
        $22, $23, $24, $25, $26, $27, coalesce($28, now()), $29, coalesce($30, ''))
    RETURNING ID, Number::numeric
$$;

-- A change of a check: its invalid flag, score and status; a review also keeps the original
-- status and score and adds the reviewer's signatures and comment.
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Header_Update(ID uuid, Invalid boolean, QualityScore integer, Status uuid,
    AddedBy uuid, OriginalStatus uuid DEFAULT NULL, OriginalQualityScore integer DEFAULT NULL,
    ReviewSignature bytea DEFAULT NULL, SecondReviewSignature bytea DEFAULT NULL, ReviewComment text DEFAULT NULL)
RETURNS void LANGUAGE sql AS $$
    UPDATE tblQA_PRODUCT_CHECK_HEADER q SET Invalidated = $2, QualityScore = $3, Status = $4, LastModifiedBy = $5,
        LastModified = now(), OriginalStatus = coalesce($6, q.OriginalStatus),
        OriginalQualityScore = coalesce($7, q.OriginalQualityScore), ReviewSignature = coalesce($8, q.ReviewSignature),
        SecondReviewSignature = coalesce($9, q.SecondReviewSignature), ReviewComment = coalesce($10, q.ReviewComment)
    WHERE q.ID = $1
$$;

-- The pallets on stock whose QA status is amber and not yet overridden, of one product group when
-- given (053's bulk amber override).
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_AMBER_List(ProductGroup uuid DEFAULT NULL)
RETURNS TABLE ("ID" uuid, "Pallet Number" integer, "Product Code" text, "Product" text, "Current Quantity" numeric)
LANGUAGE sql AS $$
    SELECT p.ID, p.Number, pr.ProductCode, pr.Name, p.CurrentQuantity
    FROM tblPALLET p
    JOIN tblSTATUS s ON s.ID = p.QAStatus
    JOIN tblPRODUCT pr ON pr.ID = p.Product
    WHERE upper(s.Type) = 'QA_RAG' AND upper(s.Code) = 'AMBER' AND NOT p.QAStatusOverride AND p.CurrentQuantity > 0
      AND ($1 IS NULL OR pr.ProductGroup = $1)
    ORDER BY p.Number
$$;

-- How many checks a production order and/or a pallet has (072: a check falls due every so many
-- trays produced on the order).
CREATE FUNCTION rppsp_QA_PRODUCT_CHECK_Count_Select(ProductionOrder uuid DEFAULT NULL, Pallet uuid DEFAULT NULL)
RETURNS integer LANGUAGE sql AS $$
    SELECT count(*)::integer FROM tblQA_PRODUCT_CHECK_HEADER q
    WHERE ($1 IS NULL OR q.ProductionOrder = $1) AND ($2 IS NULL OR q.Pallet = $2)
$$;
