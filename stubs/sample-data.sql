-- Sample rows standing in for the bank's customer data: customer 1001 has seven accounts, one of
-- them of type code 75 (never listed); customer 1002 has one.
INSERT IGNORE INTO Account VALUES
    (1, 1001, '0101-0000001', 'Savings', 'Main Street', 15200.50, 10),
    (2, 1001, '0101-0000002', 'Current', 'Main Street', 8300.00, 20),
    (3, 1001, '0101-0000003', 'Loan', 'Main Street', -50000.00, 75),
    (4, 1001, '0102-0000004', 'Fixed Deposit', 'Harbour Road', 100000.00, 30),
    (5, 1001, '0102-0000005', 'Savings', 'Harbour Road', 420.75, 10),
    (6, 1001, '0103-0000006', 'Current', 'Hill Park', 0.00, 20),
    (7, 1001, '0103-0000007', 'Savings', 'Hill Park', 9999.99, 10),
    (8, 1002, '0101-0000008', 'Savings', 'Main Street', 300.00, 10);
