-- Tables and functions that the print pages read, for PostgreSQL. Safe to load again.

CREATE TABLE IF NOT EXISTS Store (
    StoreCode integer PRIMARY KEY,
    StoreName varchar(100) NOT NULL,
    StoreBrandName varchar(100),
    Address1 varchar(100),
    Address2 varchar(100),
    Address3 varchar(100),
    CityName varchar(50),
    Pincode varchar(10),
    Email varchar(100),
    LandLine varchar(30),
    Precision integer NOT NULL DEFAULT 2
);

CREATE TABLE IF NOT EXISTS Setup (
    SetupId integer PRIMARY KEY,
    Information varchar(200)
);

CREATE TABLE IF NOT EXISTS StoreOptionValue (
    OptionGroup integer NOT NULL,
    OptionId integer NOT NULL,
    StoreCode integer NOT NULL REFERENCES Store,
    OptionValue varchar(200),
    PRIMARY KEY (OptionGroup, OptionId, StoreCode)
);

-- PaymentType is the first part of the pages' Mode (for instance SP).
CREATE TABLE IF NOT EXISTS SupplierPayment (
    StoreCode integer NOT NULL REFERENCES Store,
    PaymentDate date NOT NULL,
    PaymentSeries varchar(10) NOT NULL,
    PaymentNumber integer NOT NULL,
    PaymentType varchar(10) NOT NULL,
    SupplierCode varchar(20) NOT NULL,
    SupplierName varchar(100) NOT NULL,
    Amount numeric(18, 4) NOT NULL,
    PaymentMode varchar(10) NOT NULL CHECK (PaymentMode IN ('Cash', 'Bank', 'CreditCard')),
    IsRTGS smallint NOT NULL DEFAULT 0,
    BankName varchar(100),
    ChequeOrCreditCardNumber varchar(30),
    TransactionValidity smallint NOT NULL DEFAULT 0,
    PRIMARY KEY (StoreCode, PaymentDate, PaymentSeries, PaymentNumber)
);

-- The invoices a payment settles; AdjustedType is the second part of Mode (for instance GRN).
CREATE TABLE IF NOT EXISTS SupplierPaymentAdjustment (
    StoreCode integer NOT NULL,
    PaymentDate date NOT NULL,
    PaymentSeries varchar(10) NOT NULL,
    PaymentNumber integer NOT NULL,
    AdjustedType varchar(10) NOT NULL,
    GRNDate date NOT NULL,
    GRNNumber integer NOT NULL,
    BillNumber varchar(30),
    BillDate date,
    Amount numeric(18, 4) NOT NULL,
    FOREIGN KEY (StoreCode, PaymentDate, PaymentSeries, PaymentNumber) REFERENCES SupplierPayment
);

-- <StoreDetails><Store .../></StoreDetails>; a store without a brand name has no StoreBrandName.
CREATE OR REPLACE FUNCTION ssp_GetStoreDetails4PrintOut(p_store integer) RETURNS text
LANGUAGE sql STABLE AS $$
    SELECT xmlelement(name "StoreDetails", xmlelement(name "Store", xmlattributes(
        s.StoreName AS "StoreName",
        s.StoreBrandName AS "StoreBrandName",
        coalesce(s.Address1, '') AS "Address1",
        coalesce(s.Address2, '') AS "Address2",
        coalesce(s.Address3, '') AS "Address3",
        coalesce(s.CityName, '') AS "CityName",
        coalesce(s.Pincode, '') AS "Pincode",
        coalesce(s.Email, '') AS "Email",
        coalesce(s.LandLine, '') AS "LandLine")))::text
    FROM Store s
    WHERE s.StoreCode = p_store
$$;

-- <PaymentsCopy> with the payment of that key and kind, if there is one; amounts in p_format.
CREATE OR REPLACE FUNCTION ssp_GetSupplierPayments4CopyPrint(p_date date, p_store integer, p_series text,
    p_number integer, p_kind text, p_format text) RETURNS text
LANGUAGE sql STABLE AS $$
    SELECT '<PaymentsCopy>' || coalesce(xmlagg(xmlelement(name "Payment", xmlattributes(
        p.SupplierCode AS "SupplierCode",
        to_char(p.PaymentDate, 'DD-Mon-YYYY') AS "PaymentDate",
        p.PaymentNumber AS "PaymentNumber",
        to_char(p.Amount, p_format) AS "Amount",
        p.SupplierName AS "CustomerName",
        p.PaymentMode AS "PaymentMode",
        p.IsRTGS AS "IsRTGS",
        coalesce(p.BankName, '') AS "BankName",
        coalesce(p.ChequeOrCreditCardNumber, '') AS "ChequeOrCreditCardNumber",
        p.TransactionValidity AS "TransactionValidity")))::text, '') || '</PaymentsCopy>'
    FROM SupplierPayment p
    WHERE p.PaymentDate = p_date AND p.StoreCode = p_store AND p.PaymentSeries = p_series
        AND p.PaymentNumber = p_number AND p.PaymentType = p_kind
$$;

-- <PaymentDetails> with a PaymentDetail row per settled invoice of that kind; the bill date is
-- given both as InvDate and as RefTransDate.
CREATE OR REPLACE FUNCTION ssp_GetSupplierPaymentAdjustments4CopyPrint(p_date date, p_store integer, p_series text,
    p_number integer, p_kind text, p_format text, p_adjusted_kind text) RETURNS text
LANGUAGE sql STABLE AS $$
    SELECT '<PaymentDetails>' || coalesce(xmlagg(xmlelement(name "PaymentDetail", xmlattributes(
        to_char(a.GRNDate, 'DD-Mon-YYYY') AS "InvoiceDate",
        a.GRNNumber AS "InvoiceNo",
        coalesce(a.BillNumber, '') AS "Invoice",
        coalesce(to_char(a.BillDate, 'DD-Mon-YYYY'), '') AS "InvDate",
        coalesce(to_char(a.BillDate, 'DD-Mon-YYYY'), '') AS "RefTransDate",
        to_char(a.Amount, p_format) AS "ActualAmount")) ORDER BY a.GRNDate, a.GRNNumber)::text, '') || '</PaymentDetails>'
    FROM SupplierPaymentAdjustment a
    JOIN SupplierPayment p ON p.StoreCode = a.StoreCode AND p.PaymentDate = a.PaymentDate
        AND p.PaymentSeries = a.PaymentSeries AND p.PaymentNumber = a.PaymentNumber
    WHERE a.PaymentDate = p_date AND a.StoreCode = p_store AND a.PaymentSeries = p_series
        AND a.PaymentNumber = p_number AND p.PaymentType = p_kind AND a.AdjustedType = p_adjusted_kind
$$;
