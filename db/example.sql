-- The payment that the README's example URLs print: store 1, A/12 of 1 Dec 2026, Mode SP|GRN.
INSERT INTO Store VALUES (1, 'Fennoren Store', 'Fennoren Mart', '12 Main Road', 'Near Park', NULL, 'Chennai', '600001',
    'store@example.com', '044-1234567', 2) ON CONFLICT DO NOTHING;
INSERT INTO Setup VALUES (1, 'Fennoren Cooperative') ON CONFLICT DO NOTHING;
INSERT INTO SupplierPayment VALUES (1, '2026-12-01', 'A', 12, 'SP', 'S001', 'Acme Supplies', 1250.50, 'Bank', 0, 'State',
    'CHQ123', 1) ON CONFLICT DO NOTHING;
INSERT INTO SupplierPaymentAdjustment SELECT * FROM (VALUES
    (1, DATE '2026-12-01', 'A', 12, 'GRN', DATE '2026-11-20', 101, 'B-77', DATE '2026-11-19', 1000.00),
    (1, DATE '2026-12-01', 'A', 12, 'GRN', DATE '2026-11-21', 102, 'B-78', DATE '2026-11-20', 250.50)) AS v
    WHERE NOT EXISTS (SELECT FROM SupplierPaymentAdjustment WHERE StoreCode = 1);
INSERT INTO StoreOptionValue VALUES (1, 118, 1, '1'), (1, 119, 1, 'Duplicate') ON CONFLICT DO NOTHING;
