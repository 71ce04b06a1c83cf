-- The office database's tables and columns that 001, 002 and the sync bridge read or write, for the
-- SQLite file behind the OleDb stand-in. Create a database with:  sqlite3 office.db < db/schema.sql
-- Ids are GUID text without braces (the code writes '{...}' literals; the stand-in strips the braces).
-- A row inserted without an id gets a new lowercase GUID. Dates are DATETIME columns holding
-- 'yyyy-MM-dd HH:mm:ss' text, so they read back as Date; amounts and hours are DOUBLE (read as Double; REAL would read as Single).

-- Settings: one row per ParamName.
CREATE TABLE AOSTable (
    ParamName TEXT,
    ParamValue TEXT
);

-- eo_version = 1 marks the alternate office edition.
CREATE TABLE ol_client (
    eo_version INTEGER
);

CREATE TABLE contact (
    contact_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    contact_type TEXT,
    contact_name TEXT,
    company_name TEXT,
    first_name TEXT,
    middle_initial TEXT,
    last_name TEXT,
    user_id TEXT,
    QBLinkID TEXT,
    QB_ID TEXT,
    modification_date DATETIME
);

CREATE TABLE address (
    address_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    contact_id TEXT,
    first_name TEXT,
    middle_initial TEXT,
    last_name TEXT,
    mailing_flag INTEGER,
    billing_flag INTEGER,
    QBLinkID TEXT
);

CREATE TABLE communications (
    communications_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    address_id TEXT,
    QBLinkID TEXT
);

-- status: 'Active' or not; user_logon 'FromQB' marks employees created by a get.
CREATE TABLE user_table (
    user_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    contact_id TEXT,
    user_logon TEXT,
    status TEXT,
    QBLinkID TEXT,
    modification_date DATETIME
);

CREATE TABLE USER_HR (
    user_id TEXT PRIMARY KEY,
    QBLinkID TEXT
);

CREATE TABLE user_contact (
    user_id TEXT PRIMARY KEY,
    QBLinkID TEXT
);

-- vl_id 2: the contact types (description is what contact.contact_type holds).
CREATE TABLE value_lists_values (
    vl_values_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    vl_id INTEGER,
    description TEXT
);

-- status: 'Active', 'Template', ...; ProjectID and QBClassID serve the settings screen's class tab.
CREATE TABLE project (
    project_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    project_number TEXT,
    project_name TEXT,
    contact_id TEXT,
    status TEXT,
    QBLinkID TEXT,
    ProjectID TEXT,
    QBClassID TEXT,
    modification_date DATETIME
);

CREATE TABLE project_phase (
    project_phase_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    project_id TEXT,
    parent_id TEXT,
    phase_name TEXT,
    flag_active INTEGER,
    QBLinkID TEXT
);

CREATE TABLE pref_job_codes (
    pref_job_code_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    description TEXT,
    active_flag INTEGER,
    QBAccountID1 TEXT,
    QBAccountID2 TEXT,
    QBLinkID TEXT,
    modification_date DATETIME
);

CREATE TABLE project_job_code (
    project_job_code_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    pref_job_code_id TEXT,
    job_code_name TEXT,
    clc_display_jobcodename TEXT,
    flag_active INTEGER,
    QBAccountID1 TEXT,
    QBAccountID2 TEXT,
    QBLinkID TEXT
);

CREATE TABLE account_code (
    account_code_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    code TEXT,
    name TEXT,
    QBAccountID1 TEXT,
    QBAccountID2 TEXT,
    QBLinkID TEXT,
    modification_date DATETIME
);

-- slip_type_id 1: time entry (hours); any other: expense entry (amount, account_code_id).
CREATE TABLE time_expense (
    time_expense_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    slip_type_id INTEGER,
    user_id TEXT,
    project_id TEXT,
    pref_job_code_id TEXT,
    project_job_code_id TEXT,
    account_code_id TEXT,
    slip_date DATETIME,
    hours DOUBLE,
    amount DOUBLE,
    notes TEXT,
    clc_display_user_name TEXT,
    clc_display_jobcodename TEXT,
    clc_Project_Name TEXT,
    QBLinkID TEXT,
    modification_date DATETIME
);

CREATE TABLE invoice (
    invoice_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    invoice_number TEXT,
    invoice_date DATETIME,
    create_date DATETIME,
    invoice_amount DOUBLE,
    cap_Amount DOUBLE,
    project_id TEXT,
    QBLinkID TEXT,
    modification_date DATETIME
);

CREATE TABLE transaction_table (
    trans_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    transaction_date DATETIME,
    amount DOUBLE,
    contact_id TEXT,
    project_id TEXT,
    transfer_trans_id TEXT,
    flag_payment INTEGER,
    flag_payment_to_retainer INTEGER,
    QBLinkID TEXT,
    modification_date DATETIME
);

CREATE TABLE transaction_items (
    transaction_item_id TEXT PRIMARY KEY DEFAULT (lower(hex(randomblob(4)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(2)) || '-' || hex(randomblob(6)))),
    QBLinkID TEXT
);

-- Payroll items per employee (user_id) or employee group (EGID); EntryType 1 or 2.
CREATE TABLE QBPayroll (
    QBPayrollID INTEGER PRIMARY KEY AUTOINCREMENT,
    user_id TEXT,
    EGID TEXT,
    EntryType INTEGER,
    PayrollItem TEXT
);

-- Income account per line item type (1..12) for a project (ProjectID) or project group (PGID).
CREATE TABLE QBProjectAccounts (
    QBPAID TEXT PRIMARY KEY,
    ProjectID TEXT,
    PGID TEXT,
    LineItemType INTEGER,
    QBIncomeAccountID TEXT,
    LastUpdated DATETIME
);

-- Groups and items of the settings screen's class tab.
CREATE TABLE ProjectGroup (
    PGID TEXT PRIMARY KEY,
    QBClassID TEXT
);

CREATE TABLE ProjectGroupDetail (
    PGID TEXT,
    ProjectID TEXT
);

CREATE TABLE Activity (
    ActivityID TEXT PRIMARY KEY,
    QBClassID TEXT
);

CREATE TABLE Expense (
    ExpID TEXT PRIMARY KEY,
    QBClassID TEXT
);

CREATE TABLE ActivityGroup (
    AGID TEXT PRIMARY KEY,
    QBClassID TEXT
);

CREATE TABLE ActivityGroupDetail (
    AGID TEXT,
    ActivityID TEXT
);

CREATE TABLE ExpenseGroup (
    XGID TEXT PRIMARY KEY,
    QBClassID TEXT
);

CREATE TABLE ExpenseGroupDetail (
    XGID TEXT,
    ExpID TEXT
);
