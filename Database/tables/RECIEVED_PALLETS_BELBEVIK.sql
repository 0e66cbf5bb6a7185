-- What the check-weigher (009 External_Plugins.Belbevik) reported for a pallet: its command, the
-- count and weights it measured, with the order and production line the pallet was on.
CREATE TABLE tblRECIEVED_PALLETS_BELBEVIK (
    ID uuid PRIMARY KEY DEFAULT gen_random_uuid(),
    Pallet uuid NOT NULL,
    Command text NOT NULL DEFAULT '',
    TotalWeight numeric(18, 4) NOT NULL DEFAULT 0,
    TotalCount numeric(18, 4) NOT NULL DEFAULT 0,
    AverageWeight numeric(18, 4) NOT NULL DEFAULT 0,
    Created timestamp NOT NULL DEFAULT now(),
    "Order" uuid,
    ProductionLine uuid
);
