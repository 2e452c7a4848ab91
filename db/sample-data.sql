-- Sample data, dated from today: counter SC01 has orders with 0, 1 and 2 follow-ups, one
-- without items, one older than a month and one closed; SC02 has orders of its own.
INSERT INTO hospital VALUES ('H01', 'City Hospital', 2, 'Y');

INSERT INTO store_counter VALUES
    ('SC01', 'Main Pharmacy Store Counter', 'H01', 'N'),
    ('SC02', 'OP Pharmacy', 'H01', 'Y');

INSERT INTO supplier VALUES
    ('S01', 'Medline Distributors Private Ltd', '12 Market Road, Kochi', '0484 2345678'),
    ('S02', 'Apex Pharma', '4 Station Road, Thrissur', '0487 2223344'),
    ('S03', 'CareWell Surgicals', '88 MG Road, Ernakulam', '0484 2991100');

INSERT INTO item_category VALUES ('C01', 'Tablets'), ('C02', 'Syrups'), ('C03', 'Surgicals');

INSERT INTO item VALUES
    ('I01', 'Paracetamol 500mg Tablet', 'C01'),
    ('I02', 'Amoxicillin 250mg Capsule', 'C01'),
    ('I03', 'Cough Syrup 100ml', 'C02'),
    ('I04', 'Surgical Gloves Medium', 'C03');

INSERT INTO purchase_order (poc_slno, po_no, pod_date, stc_code, suc_code, pod_edd, poc_status) VALUES
    (1, 'PO/0001', current_date - 20, 'SC01', 'S01', current_date - 5, 'O'),
    (2, 'PO/0002', current_date - 15, 'SC01', 'S02', current_date + 3, 'O'),
    (3, 'PO/0003', current_date - 10, 'SC01', 'S03', current_date + 5, 'O'),
    (4, 'PO/0004', current_date - 3, 'SC01', 'S02', current_date + 10, 'O'),
    (5, 'PO/0005', current_date - 7, 'SC02', 'S01', current_date + 7, 'O'),
    (6, 'PO/0006', current_date - 60, 'SC01', 'S01', current_date - 40, 'O'),
    (7, 'PO/0007', current_date - 5, 'SC01', 'S02', current_date + 2, 'C');
ALTER SEQUENCE purchase_order_poc_slno_seq RESTART WITH 8;

INSERT INTO po_item (poc_slno, it_code, pdn_qty, pdn_free, t_dlydate) VALUES
    (1, 'I01', 500, 50, current_date - 5),
    (1, 'I02', 200, 0, current_date - 5),
    (2, 'I03', 100, 10, current_date + 3),
    (3, 'I04', 50, 0, current_date + 5),
    (3, 'I01', 300, 30, current_date + 5),
    (5, 'I02', 150, 0, current_date + 7),
    (6, 'I01', 100, 0, current_date - 40),
    (7, 'I03', 20, 0, current_date + 2);

INSERT INTO po_followup (poc_slno, it_code, pod_deldate, poc_remark) VALUES
    (2, '', current_date + 4, 'Supplier confirmed dispatch'),
    (3, '', current_date + 6, 'Called supplier, stock awaited'),
    (3, '', current_date + 8, 'Delivery moved by two days'),
    (3, 'I04', current_date + 7, 'Gloves short at the supplier'),
    (3, 'I04', current_date + 9, 'Gloves come in the second lot');

INSERT INTO user_rights VALUES
    ('H01', 'U01', 'PS', 'S', 'Purchase Order Followup', 'Y');
