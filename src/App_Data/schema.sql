-- The bank's tables and procedure that the SMS alert registration page uses (MariaDB).
CREATE TABLE IF NOT EXISTS Account (
    AccountId INT PRIMARY KEY,
    CustomerId INT NOT NULL,
    FullAccountNumber VARCHAR(30) NOT NULL,
    AccountType VARCHAR(50) NOT NULL,
    BranchName VARCHAR(50) NOT NULL,
    Balance DECIMAL(18, 2) NOT NULL,
    AccountTypeCode INT NOT NULL
);

-- One row an account.
CREATE TABLE IF NOT EXISTS SMSAlertRegistration (
    AccountId INT PRIMARY KEY REFERENCES Account (AccountId),
    IsChequebookStopRequest TINYINT NOT NULL,
    IsDebitCardPurchases TINYINT NOT NULL,
    IsChqBookIssueAlert TINYINT NOT NULL,
    IsHoldOnAccount TINYINT NOT NULL,
    IsRemoveHoldOnAccountBal TINYINT NOT NULL,
    IsChqAlert TINYINT NOT NULL,
    CreditLimit DECIMAL(18, 2) NULL,
    DebitLimit DECIMAL(18, 2) NULL,
    MinLimit DECIMAL(18, 2) NULL,
    CreatedBy VARCHAR(50) NOT NULL
);

DELIMITER //
-- Registers the account's alerts and limits, or updates them; an empty limit is stored as NULL.
CREATE OR REPLACE PROCEDURE pr_hd_SaveSMSAlertRegisteredUpdation(
    IN p_AccountId VARCHAR(20),
    IN p_IsChequebookStopRequest INT,
    IN p_IsDebitCardPurchases INT,
    IN p_IsChqBookIssueAlert INT,
    IN p_IsHoldOnAccount INT,
    IN p_IsRemoveHoldOnAccountBal INT,
    IN p_IsChqAlert INT,
    IN p_CreditLimit VARCHAR(20),
    IN p_DebitLimit VARCHAR(20),
    IN p_MinLimit VARCHAR(20),
    IN p_CreatedBy VARCHAR(50),
    INOUT error VARCHAR(200))
BEGIN
    IF NOT EXISTS (SELECT 1 FROM Account WHERE AccountId = p_AccountId) THEN
        SET error = 'The account does not exist.';
    ELSE
        INSERT INTO SMSAlertRegistration
        VALUES (p_AccountId, p_IsChequebookStopRequest, p_IsDebitCardPurchases, p_IsChqBookIssueAlert,
                p_IsHoldOnAccount, p_IsRemoveHoldOnAccountBal, p_IsChqAlert,
                NULLIF(p_CreditLimit, ''), NULLIF(p_DebitLimit, ''), NULLIF(p_MinLimit, ''), p_CreatedBy)
        ON DUPLICATE KEY UPDATE
            IsChequebookStopRequest = p_IsChequebookStopRequest,
            IsDebitCardPurchases = p_IsDebitCardPurchases,
            IsChqBookIssueAlert = p_IsChqBookIssueAlert,
            IsHoldOnAccount = p_IsHoldOnAccount,
            IsRemoveHoldOnAccountBal = p_IsRemoveHoldOnAccountBal,
            IsChqAlert = p_IsChqAlert,
            CreditLimit = NULLIF(p_CreditLimit, ''),
            DebitLimit = NULLIF(p_DebitLimit, ''),
            MinLimit = NULLIF(p_MinLimit, '');
    END IF;
END//
DELIMITER ;
