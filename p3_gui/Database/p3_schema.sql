-- p3_schema.sql: the program's own database (T-SQL for SQL Server).
--
-- Run once on a new database (the SQL Server stand-in in stubs/SqlServer runs it when its data
-- file is new). Batches are separated by GO lines.
--
-- Tables: one per logic class of GLLogic and P3Logic, with the columns that
-- its InsertRecord, UpdateRecord and GetRecord name, the varchar lengths of their FixSQL cuts
-- and the keys of their WHERE clauses; plus the few tables only the forms of p3_gui read
-- or write. Site-level rows are keyed by (id, co_id, site_id), company-level rows by (id, co_id).
--
-- Rows: p3_system_new_licensee gives the company that registers its first site, with the lists
-- it starts with (P3Logic.clsBusinessLogic enums and the codes the forms compare) and its chart
-- of accounts; p3_ui_clone_site_lists copies a site's lists to a new site.
-- p3_report holds one row per report the program prints. m_company starts empty.

-- P3Logic/clsaccount_type.vb
CREATE TABLE account_type (
    account_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (account_type_id, co_id, site_id)
);
GO

-- GLLogic/clsaccount.vb
-- site_id is read by frmOLDJL.
CREATE TABLE account (
    account_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NULL,
    account_code int NULL,
    description varchar(35) NULL,
    account_type_code int NULL,
    account_type varchar(50) NULL,
    balance money NULL,
    active bit NULL,
    notes varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (account_id, co_id)
);
GO

-- P3Logic/clsaddress_history.vb
CREATE TABLE address_history (
    address_id varchar(15) NOT NULL,
    tenant_id varchar(15) NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    address_type_id varchar(15) NULL,
    address1 varchar(40) NULL,
    address2 varchar(10) NULL,
    city varchar(10) NULL,
    state varchar(10) NULL,
    zip varchar(10) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (address_id, co_id, site_id)
);
GO

-- P3Logic/clsaddress_type.vb
CREATE TABLE address_type (
    address_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(30) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (address_type_id, co_id, site_id)
);
GO

-- P3Logic/clsamenity.vb
CREATE TABLE amenity (
    amenity_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(25) NULL,
    monthly_cost money NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (amenity_id, co_id, site_id)
);
GO

-- P3Logic/clsappliance_type.vb
CREATE TABLE appliance_type (
    appliance_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (appliance_type_id, co_id, site_id)
);
GO

-- P3Logic/clsappliance.vb
CREATE TABLE appliance (
    appliance_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    appliance_type_id varchar(15) NULL,
    brand_id varchar(15) NULL,
    model varchar(25) NULL,
    scrap_value money NULL,
    useful_life int NULL,
    property_id varchar(15) NULL,
    serial_number varchar(25) NULL,
    warranty_exp datetime NULL,
    purchase_date datetime NULL,
    comment varchar(250) NULL,
    cost money NULL,
    replacement_cost money NULL,
    market_value money NULL,
    purchased_from varchar(25) NULL,
    install_date datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (appliance_id, co_id, site_id)
);
GO

-- GLLogic/clsbank_account.vb
CREATE TABLE bank_account (
    bank_account_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    account_type varchar(1) NULL,
    account_name varchar(35) NULL,
    bank_name varchar(35) NULL,
    routing_number varchar(50) NULL,
    account_number varchar(50) NULL,
    account_code int NULL,
    check_type int NULL,
    address varchar(35) NULL,
    city varchar(25) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    phone varchar(25) NULL,
    fax varchar(25) NULL,
    last_check_num int NULL,
    beg_balance money NULL,
    balance_date datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (bank_account_id, co_id)
);
GO

-- P3Logic/clsbrand.vb
CREATE TABLE brand (
    brand_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    manufacturer varchar(25) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (brand_id, co_id)
);
GO

-- P3Logic/clsco_user.vb
CREATE TABLE co_user (
    user_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    first_name varchar(20) NULL,
    last_name varchar(30) NULL,
    password varchar(150) NULL,
    phone varchar(25) NULL,
    email varchar(150) NULL,
    last_login_date datetime NULL,
    login_count int NULL,
    user_type varchar(25) NULL,
    technician_id varchar(15) NULL,
    p_manager_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (user_id, co_id)
);
GO

-- P3Logic/clscolor.vb
CREATE TABLE color (
    color_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (color_id, co_id, site_id)
);
GO

-- GLLogic/clsentity_prefix.vb
CREATE TABLE entity_prefix (
    entity varchar(50) NULL,
    prefix varchar(2) NULL,
    co_id varchar(4) NULL,
    site_id int NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL
);
GO

-- GLLogic/clsgl_trx.vb
CREATE TABLE gl_trx (
    gl_trx_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    t_date datetime NULL,
    journal_id varchar(15) NULL,
    account_code money NULL,
    debit money NULL,
    credit money NULL,
    status varchar(15) NULL,
    operation varchar(50) NULL,
    note varchar(100) NULL,
    currency varchar(3) NULL,
    exchange_rate decimal(18,2) NULL,
    reference varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (gl_trx_id, co_id)
);
GO

-- P3Logic/clsjob_activity.vb
CREATE TABLE job_activity (
    job_activity_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    job_id varchar(15) NULL,
    technician_id varchar(15) NULL,
    vendor_id varchar(15) NULL,
    comment varchar(8000) NULL,
    cost money NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (job_activity_id, co_id, site_id)
);
GO

-- P3Logic/clsjob_status.vb
CREATE TABLE job_status (
    job_status_id varchar(15) NOT NULL,
    job_status_code int NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (job_status_id, co_id, site_id)
);
GO

-- P3Logic/clsjob_type.vb
CREATE TABLE job_type (
    job_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    job_type_code int NULL,
    non_maint bit NULL,
    description varchar(50) NULL,
    cost money NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (job_type_id, co_id, site_id)
);
GO

-- P3Logic/clsjob.vb
CREATE TABLE job (
    job_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    job_type_code int NULL,
    job_type_id varchar(15) NULL,
    appliance_id varchar(15) NULL,
    job_status_id varchar(15) NULL,
    job_status_code int NULL,
    priority_id varchar(15) NULL,
    technician_id varchar(15) NULL,
    tenant_id varchar(15) NULL,
    vendor_id varchar(15) NULL,
    property_id varchar(15) NULL,
    lease_id varchar(15) NULL,
    description varchar(255) NULL,
    target_date datetime NULL,
    date_resolved datetime NULL,
    reference varchar(50) NULL,
    cost money NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (job_id, co_id, site_id)
);
GO

-- GLLogic/clsjournal_type.vb
CREATE TABLE journal_type (
    description varchar(50) NULL,
    co_id varchar(4) NULL,
    site_id int NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL
);
GO

-- GLLogic/clsjournal.vb
CREATE TABLE journal (
    journal_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    description varchar(50) NULL,
    journal_date datetime NULL,
    journal_type varchar(50) NULL,
    reference varchar(50) NULL,
    status varchar(15) NULL,
    origin varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (journal_id, co_id)
);
GO

-- P3Logic/clslease_status.vb
CREATE TABLE lease_status (
    lease_status_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    lease_status_code int NULL,
    description varchar(25) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (lease_status_id, co_id, site_id)
);
GO

-- P3Logic/clslease_tenant.vb
-- lastupdated is read by UpdateRecord's check for another user's change.
CREATE TABLE lease_tenant (
    lease_id varchar(15) NOT NULL,
    tenant_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    roommate bit NULL,
    occupant bit NULL,
    occupant_rel_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdate datetime NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    relationship_id varchar(15) NULL,
    PRIMARY KEY (lease_id, tenant_id, co_id, site_id)
);
GO

-- P3Logic/clslease_type.vb
CREATE TABLE lease_type (
    lease_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(35) NULL,
    number_of_months decimal(18,2) NULL,
    rent_surcharge money NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    PRIMARY KEY (lease_type_id, co_id, site_id)
);
GO

-- P3Logic/clslease.vb
CREATE TABLE lease (
    lease_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_id varchar(15) NULL,
    property_id varchar(15) NULL,
    property_code varchar(15) NULL,
    unit_code varchar(15) NULL,
    lease_type_id varchar(15) NULL,
    lease_status_id varchar(15) NULL,
    lease_status_code int NULL,
    reason_id varchar(15) NULL,
    cosigner_id varchar(15) NULL,
    deposit money NULL,
    balance_forward money NULL,
    move_in datetime NULL,
    move_out datetime NULL,
    rent money NULL,
    termination_id varchar(15) NULL,
    termination_code int NULL,
    subsized_rent money NULL,
    subsidy_id varchar(15) NULL,
    billing_frequency varchar(15) NULL,
    last_billing_date datetime NULL,
    next_billing_date datetime NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (lease_id, co_id, site_id)
);
GO

-- P3Logic/clsletter.vb
CREATE TABLE letter (
    letter_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    description varchar(50) NULL,
    filename varchar(300) NULL,
    creationdate datetime NULL,
    lastupdated datetime NULL,
    enteredby varchar(15) NULL,
    PRIMARY KEY (letter_id, co_id)
);
GO

-- P3Logic/clsline_item.vb
CREATE TABLE line_item (
    line_item_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    trans_id varchar(15) NULL,
    beneficiary_trans_id varchar(15) NULL,
    amount money NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    PRIMARY KEY (line_item_id, co_id, site_id)
);
GO

-- P3Logic/clsm_company.vb
-- m_company_id and site_id are read by m_companyList.
CREATE TABLE m_company (
    co_id varchar(4) NOT NULL,
    m_company_id varchar(4) NULL,
    site_id int NULL,
    description varchar(50) NULL,
    address varchar(50) NULL,
    city varchar(50) NULL,
    state varchar(2) NULL,
    zip varchar(50) NULL,
    phone varchar(50) NULL,
    fax varchar(50) NULL,
    contact varchar(50) NULL,
    contact_phone varchar(50) NULL,
    contact_title varchar(50) NULL,
    max_sites int NULL,
    serial_number varchar(800) NULL,
    billing_day int NULL,
    grace_period int NULL,
    billing_cycle int NULL,
    ar_method varchar(50) NULL,
    req_bank_for_payment bit NULL,
    workorder_due_days int NULL,
    def_tenant_type_code int NULL,
    def_property_type_code int NULL,
    def_bank_account_id varchar(15) NULL,
    email varchar(150) NULL,
    fiscal_month int NULL,
    last_close_date datetime NULL,
    ts_id varchar(150) NULL,
    ts_pwd varchar(50) NULL,
    ts_cookie varchar(50) NULL,
    federal_tax_number varchar(50) NULL,
    ol_id varchar(50) NULL,
    ol_pwd varchar(50) NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    db_version int NULL,
    ts_provider_id varchar(15) NULL,
    ts_enable_reporting bit NULL,
    PRIMARY KEY (co_id)
);
GO

-- P3Logic/clsnotes.vb
CREATE TABLE notes (
    notes_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_id varchar(15) NULL,
    owner_id varchar(15) NULL,
    vendor_id varchar(15) NULL,
    property_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastuser_id varchar(15) NULL,
    lastupdated datetime NULL,
    notes varchar(8000) NULL,
    PRIMARY KEY (notes_id, co_id, site_id)
);
GO

-- P3Logic/clsoccupant.vb
CREATE TABLE occupant (
    occupant_id varchar(15) NOT NULL,
    tenant_id varchar(15) NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    relationship_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastuser_id varchar(15) NULL,
    lastupdated datetime NULL,
    PRIMARY KEY (occupant_id, co_id, site_id)
);
GO

-- P3Logic/clsowner_type.vb
CREATE TABLE owner_type (
    owner_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    owner_type_code int NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (owner_type_id, co_id, site_id)
);
GO

-- P3Logic/clsowner.vb
CREATE TABLE owner (
    owner_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    owner_type_id varchar(15) NULL,
    owner_type_code int NULL,
    company_name varchar(70) NULL,
    first_name varchar(25) NULL,
    last_name varchar(25) NULL,
    mi varchar(1) NULL,
    address varchar(35) NULL,
    city varchar(35) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    phone varchar(25) NULL,
    evening_phone varchar(25) NULL,
    cell_phone varchar(50) NULL,
    fax varchar(50) NULL,
    email varchar(150) NULL,
    tax_id varchar(50) NULL,
    ssn varchar(15) NULL,
    dob datetime NULL,
    salutation varchar(15) NULL,
    num_of_properties int NULL,
    payee_name varchar(70) NULL,
    payee_address varchar(35) NULL,
    payee_address2 varchar(35) NULL,
    payee_city varchar(40) NULL,
    payee_state varchar(2) NULL,
    payee_zip varchar(11) NULL,
    check_memo varchar(25) NULL,
    contract_start datetime NULL,
    contract_end datetime NULL,
    owner_reserve money NULL,
    fiscal_year_begin datetime NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (owner_id, co_id)
);
GO

-- P3Logic/clsp_manager.vb
CREATE TABLE p_manager (
    p_manager_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    first_name varchar(35) NULL,
    last_name varchar(35) NULL,
    company varchar(50) NULL,
    address varchar(35) NULL,
    city varchar(25) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    phone varchar(25) NULL,
    fax varchar(25) NULL,
    cell_phone varchar(25) NULL,
    email varchar(150) NULL,
    fee_basis int NULL,
    fee_percentage decimal(18,2) NULL,
    flat_fee money NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (p_manager_id, co_id)
);
GO

-- P3Logic/clsparking_garage.vb
CREATE TABLE parking_garage (
    parking_garage_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    lot_number varchar(20) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (parking_garage_id, co_id, site_id)
);
GO

-- GLLogic/clspayable_line_payment.vb
CREATE TABLE payable_line_payment (
    payable_line_payment_id varchar(15) NOT NULL,
    payable_line_id varchar(15) NULL,
    journal_id varchar(15) NULL,
    co_id varchar(4) NOT NULL,
    amount money NULL,
    status varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (payable_line_payment_id, co_id)
);
GO

-- GLLogic/clspayable_line.vb
CREATE TABLE payable_line (
    payable_line_id varchar(15) NOT NULL,
    payable_id varchar(15) NULL,
    vendor_id varchar(15) NULL,
    co_id varchar(4) NOT NULL,
    amount money NULL,
    balance money NULL,
    account_code int NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (payable_line_id, co_id)
);
GO

-- GLLogic/clspayable.vb
CREATE TABLE payable (
    payable_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    vendor_id varchar(15) NULL,
    journal_id varchar(15) NULL,
    po_number varchar(20) NULL,
    po bit NULL,
    account_code int NULL,
    invoice_number varchar(20) NULL,
    invoice_date datetime NULL,
    status varchar(15) NULL,
    amount money NULL,
    due_date datetime NULL,
    terms varchar(25) NULL,
    discount_amt money NULL,
    description varchar(100) NULL,
    for1099 bit NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (payable_id, co_id)
);
GO

-- P3Logic/clspayment_type.vb
CREATE TABLE payment_type (
    payment_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    payment_code varchar(2) NULL,
    description varchar(50) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    PRIMARY KEY (payment_type_id, co_id, site_id)
);
GO

-- P3Logic/clspriority_type.vb
CREATE TABLE priority_type (
    priority_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (priority_type_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty_amenity.vb
-- property_amenity_id is read by property_amenityList.
CREATE TABLE property_amenity (
    property_id varchar(15) NOT NULL,
    property_amenity_id varchar(15) NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    amenity_id varchar(15) NOT NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    PRIMARY KEY (property_id, amenity_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty_appliance.vb
CREATE TABLE property_appliance (
    property_id varchar(15) NOT NULL,
    appliance_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (property_id, appliance_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty_owner.vb
CREATE TABLE property_owner (
    owner_id varchar(15) NOT NULL,
    property_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    fee_basis int NULL,
    fee_percentage decimal(18,2) NULL,
    flat_fee money NULL,
    ownership_perc decimal(18,2) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (owner_id, property_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty_status.vb
CREATE TABLE property_status (
    property_status_id varchar(15) NOT NULL,
    property_status_code int NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(35) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (property_status_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty_type.vb
CREATE TABLE property_type (
    property_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    property_type_code int NULL,
    description varchar(35) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (property_type_id, co_id, site_id)
);
GO

-- P3Logic/clsproperty.vb
CREATE TABLE property (
    property_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    property_code varchar(15) NULL,
    unit_code varchar(15) NULL,
    property_type_id varchar(15) NULL,
    property_type_code int NULL,
    unit_type_id varchar(15) NULL,
    p_manager_id varchar(15) NULL,
    owner_id varchar(15) NULL,
    account_code int NULL,
    address varchar(35) NULL,
    city varchar(30) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    bedrooms decimal(18,2) NULL,
    bathrooms decimal(18,2) NULL,
    square_footage decimal(18,2) NULL,
    fiscal_year_start datetime NULL,
    year_built int NULL,
    grace_days int NULL,
    late_fee_basis int NULL,
    late_fee money NULL,
    daily_late_fee money NULL,
    deposit_amount money NULL,
    rent money NULL,
    color_id varchar(15) NULL,
    property_status_id varchar(15) NULL,
    property_status_code int NULL,
    image_count int NULL,
    photo1 varchar(200) NULL,
    photo2 varchar(200) NULL,
    photo3 varchar(200) NULL,
    photo4 varchar(200) NULL,
    notes varchar(8000) NULL,
    marketing_desc varchar(8000) NULL,
    field1 varchar(100) NULL,
    field2 varchar(50) NULL,
    field3 varchar(50) NULL,
    field4 varchar(50) NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (property_id, co_id, site_id)
);
GO

-- P3Logic/clsreason_type.vb
CREATE TABLE reason_type (
    reason_type_id varchar(15) NOT NULL,
    reason_type_code int NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(25) NULL,
    creationdate datetime NULL,
    lastuser_id varchar(15) NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    PRIMARY KEY (reason_type_id, co_id, site_id)
);
GO

-- P3Logic/clsrecurring_charge.vb
CREATE TABLE recurring_charge (
    recurring_charge_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    trans_type_id varchar(15) NULL,
    trans_code int NULL,
    billing_frequency int NULL,
    amount money NULL,
    expiration_date datetime NULL,
    last_trans_date datetime NULL,
    next_trans_date datetime NULL,
    vendor_id varchar(15) NULL,
    tenant_id varchar(15) NULL,
    property_id varchar(15) NULL,
    owner_id varchar(15) NULL,
    lease_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (recurring_charge_id, co_id, site_id)
);
GO

-- P3Logic/clsreferral_type.vb
CREATE TABLE referral_type (
    referral_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(20) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (referral_type_id, co_id, site_id)
);
GO

-- GLLogic/clsregister.vb
CREATE TABLE register (
    register_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    account_code int NULL,
    bank_account_id varchar(15) NULL,
    operation varchar(50) NULL,
    journal_id varchar(15) NULL,
    entity_type varchar(15) NULL,
    entity_id varchar(15) NULL,
    entity_site_id int NULL,
    print_status bit NULL,
    check_status varchar(15) NULL,
    to_print bit NULL,
    amount money NULL,
    check_date datetime NULL,
    payee varchar(50) NULL,
    check_number varchar(15) NULL,
    payee_address varchar(400) NULL,
    amt_words varchar(200) NULL,
    memo varchar(100) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (register_id, co_id)
);
GO

-- P3Logic/clsrelationship.vb
CREATE TABLE relationship (
    relationship_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(30) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (relationship_id, co_id, site_id)
);
GO

-- P3Logic/clssite_permission.vb
CREATE TABLE site_permission (
    user_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    last_login_date datetime NULL,
    login_count int NULL,
    module_access varchar(20) NULL,
    creatondate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (user_id, co_id, site_id)
);
GO

-- P3Logic/clssite.vb
CREATE TABLE site (
    site_id int NOT NULL,
    co_id varchar(4) NOT NULL,
    description varchar(50) NULL,
    address1 varchar(35) NULL,
    address2 varchar(35) NULL,
    city varchar(30) NULL,
    state varchar(2) NULL,
    zip varchar(15) NULL,
    phone varchar(15) NULL,
    contact varchar(15) NULL,
    contact_phone varchar(15) NULL,
    contact_title varchar(15) NULL,
    p_manager_id varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (site_id, co_id)
);
GO

-- P3Logic/clssubsidy.vb
CREATE TABLE subsidy (
    subsidy_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    subsidy_type varchar(15) NULL,
    subsidy_amount money NULL,
    subsidy_percent decimal(18,2) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (subsidy_id, co_id, site_id)
);
GO

-- P3Logic/clstask_reference.vb
CREATE TABLE task_reference (
    job_id varchar(15) NULL,
    co_id varchar(4) NULL,
    site_id int NULL,
    tenant_id varchar(15) NULL,
    lease_id varchar(15) NULL,
    trans_id varchar(15) NULL,
    done bit NULL,
    creationdate datetime NULL,
    unique_id int IDENTITY(1,1) NOT NULL,
    PRIMARY KEY (unique_id)
);
GO

-- P3Logic/clsTechnician.vb
CREATE TABLE technician (
    technician_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    first_name varchar(25) NULL,
    last_name varchar(25) NULL,
    email varchar(150) NULL,
    phone varchar(25) NULL,
    specialty varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (technician_id, co_id, site_id)
);
GO

-- P3Logic/clstenant_activity_type.vb
CREATE TABLE tenant_activity_type (
    tenant_activity_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(30) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (tenant_activity_type_id, co_id, site_id)
);
GO

-- P3Logic/clstenant_activity.vb
CREATE TABLE tenant_activity (
    tenant_activity_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_id varchar(15) NULL,
    activity_type_id varchar(15) NULL,
    comment varchar(8000) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (tenant_activity_id, co_id, site_id)
);
GO

-- P3Logic/clstenant_status.vb
CREATE TABLE tenant_status (
    tenant_status_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_status_code int NULL,
    description varchar(15) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (tenant_status_id, co_id, site_id)
);
GO

-- P3Logic/clstenant_type.vb
CREATE TABLE tenant_type (
    tenant_type_id varchar(15) NOT NULL,
    tenant_type_code int NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (tenant_type_id, co_id, site_id)
);
GO

-- P3Logic/clstenant.vb
CREATE TABLE tenant (
    tenant_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_type_id varchar(15) NULL,
    tenant_type_code int NULL,
    first_name varchar(25) NULL,
    mi varchar(2) NULL,
    last_name varchar(25) NULL,
    spouse_id varchar(15) NULL,
    address varchar(50) NULL,
    city varchar(35) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    phone varchar(30) NULL,
    work_phone varchar(30) NULL,
    cellphone varchar(15) NULL,
    fax_number varchar(15) NULL,
    email varchar(150) NULL,
    ssn varchar(11) NULL,
    dl_number varchar(25) NULL,
    dll_state varchar(2) NULL,
    dob datetime NULL,
    license_plate varchar(15) NULL,
    occupation varchar(25) NULL,
    employer varchar(50) NULL,
    annual_income money NULL,
    work_address1 varchar(60) NULL,
    work_address2 varchar(40) NULL,
    work_city varchar(40) NULL,
    work_state varchar(3) NULL,
    work_zip varchar(11) NULL,
    bank_savings varchar(25) NULL,
    saving_accnum varchar(14) NULL,
    bank_checking varchar(25) NULL,
    checking_accnum varchar(14) NULL,
    tenant_status_id varchar(15) NULL,
    tenant_status_code int NULL,
    grace_period int NULL,
    referral_type_id varchar(15) NULL,
    emergency_contact_id varchar(15) NULL,
    emergency_contact_rel_id varchar(15) NULL,
    auto1_make varchar(30) NULL,
    auto1_year varchar(5) NULL,
    auto1_license varchar(20) NULL,
    auto1_color_id varchar(15) NULL,
    auto2_make varchar(10) NULL,
    auto2_year varchar(10) NULL,
    auto2_license varchar(10) NULL,
    auto2_color_id varchar(15) NULL,
    parking_garage_id varchar(15) NULL,
    pets_owned int NULL,
    pet_type varchar(20) NULL,
    field1 varchar(100) NULL,
    field2 varchar(100) NULL,
    field3 varchar(100) NULL,
    field4 varchar(50) NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    property_waiting varchar(15) NULL,
    PRIMARY KEY (tenant_id, co_id, site_id)
);
GO

-- P3Logic/clstermination_type.vb
CREATE TABLE termination_type (
    termination_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(25) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (termination_type_id, co_id, site_id)
);
GO

-- P3Logic/clstrans_status.vb
CREATE TABLE trans_status (
    trans_status_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    trans_status_code int NULL,
    description varchar(50) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (trans_status_id, co_id, site_id)
);
GO

-- P3Logic/clstrans_type.vb
CREATE TABLE trans_type (
    trans_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    account_code int NULL,
    trans_code int NULL,
    description varchar(35) NULL,
    effect varchar(1) NULL,
    charge_per_unit money NULL,
    due_days int NULL,
    apply_late_fees bit NULL,
    tenant_related bit NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (trans_type_id, co_id, site_id)
);
GO

-- P3Logic/clstrans.vb
CREATE TABLE trans (
    trans_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    tenant_id varchar(15) NULL,
    property_id varchar(15) NULL,
    lease_id varchar(15) NULL,
    vendor_id varchar(15) NULL,
    trans_status_id varchar(15) NULL,
    owner_id varchar(15) NULL,
    journal_id varchar(15) NULL,
    bank_account_id varchar(15) NULL,
    trans_date datetime NULL,
    due_date datetime NULL,
    trans_type_id varchar(15) NULL,
    trans_code int NULL,
    effect varchar(1) NULL,
    debit money NULL,
    credit money NULL,
    balance money NULL,
    payment_type_id varchar(15) NULL,
    payment_code varchar(2) NULL,
    status_id varchar(15) NULL,
    status_code int NULL,
    description varchar(75) NULL,
    reference varchar(20) NULL,
    notes varchar(200) NULL,
    ref_month varchar(15) NULL,
    deposited bit NULL,
    deposit_date datetime NULL,
    deposit_batch_id varchar(15) NULL,
    last_late_fee_date datetime NULL,
    late_fee_count varchar(15) NULL,
    total_late_fees money NULL,
    running_balance money NULL,
    terms varchar(25) NULL,
    paid bit NULL,
    custom1 varchar(50) NULL,
    custom2 varchar(50) NULL,
    custom3 varchar(50) NULL,
    custom4 varchar(50) NULL,
    custom5 varchar(50) NULL,
    custom6 varchar(50) NULL,
    custom7 varchar(50) NULL,
    custom8 varchar(50) NULL,
    custom9 varchar(50) NULL,
    custom10 varchar(50) NULL,
    custom_bit bit NULL,
    custom_bit1 bit NULL,
    custom_bit2 bit NULL,
    custom_bit3 bit NULL,
    custom_money money NULL,
    custom_money1 money NULL,
    custom_money2 money NULL,
    custom_money3 money NULL,
    custom_money4 money NULL,
    custom_date datetime NULL,
    custom_date1 datetime NULL,
    custom_date2 datetime NULL,
    custom_date3 datetime NULL,
    custom_date4 datetime NULL,
    custom_date5 datetime NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (trans_id, co_id, site_id)
);
GO

-- P3Logic/clsts_report.vb
CREATE TABLE ts_report (
    ts_report_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    tenant_id varchar(15) NULL,
    ts_report_type_id varchar(15) NULL,
    ts_provider_id varchar(50) NULL,
    file_name varchar(300) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (ts_report_id, co_id)
);
GO

-- P3Logic/clsunit_type.vb
CREATE TABLE unit_type (
    unit_type_id varchar(50) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    description varchar(35) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (unit_type_id, co_id, site_id)
);
GO

-- P3Logic/clsvendor_type.vb
CREATE TABLE vendor_type (
    vendor_type_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    vendor_type varchar(40) NULL,
    PRIMARY KEY (vendor_type_id, co_id, site_id)
);
GO

-- GLLogic/clsvendor.vb
CREATE TABLE vendor (
    vendor_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    tax_id varchar(12) NULL,
    company_name varchar(70) NULL,
    first_name varchar(25) NULL,
    last_name varchar(25) NULL,
    address varchar(50) NULL,
    city varchar(25) NULL,
    state varchar(2) NULL,
    zip varchar(11) NULL,
    phone varchar(25) NULL,
    fax varchar(25) NULL,
    cell_phone varchar(25) NULL,
    email varchar(150) NULL,
    vendor_type_id varchar(15) NULL,
    amount money NULL,
    def_account int NULL,
    some_date datetime NULL,
    notes varchar(200) NULL,
    creationdate datetime NULL,
    enteredby varchar(15) NULL,
    lastupdated datetime NULL,
    lastuser_id varchar(15) NULL,
    PRIMARY KEY (vendor_id, co_id)
);
GO

-- Read by clsBusinessLogic.GetReportFilename and GetReportSiteIndicator (PrintReport).
CREATE TABLE p3_report (
    report_id int NOT NULL,
    filename varchar(300) NULL,
    no_site_id bit NULL,
    PRIMARY KEY (report_id)
);
GO

-- Written by P3_UI_Module.RunDBSQLPacks.
CREATE TABLE sql_pack_log (
    sql_pack_id int NULL,
    success bit NULL,
    msg varchar(8000) NULL
);
GO

-- Read by unit_amenityList.
CREATE TABLE unit_amenity (
    unit_amenity_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    PRIMARY KEY (unit_amenity_id, co_id, site_id)
);
GO

-- Read by taskList.
CREATE TABLE task (
    task_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    PRIMARY KEY (task_id, co_id, site_id)
);
GO

-- Read by task_statusList.
CREATE TABLE task_status (
    task_status_id varchar(15) NOT NULL,
    co_id varchar(4) NOT NULL,
    site_id int NOT NULL,
    PRIMARY KEY (task_status_id, co_id, site_id)
);
GO

-- Balance of one GL account, as GLLogic.GLAccountBalance computes it: Asset and Expense are
-- debits less credits, every other type credits less debits; void rows do not count.
-- Called by accountList and bank_accountList as property3.dbo.GLAccount_balance(co_id, account_code).
CREATE FUNCTION GLAccount_balance (@co_id varchar(4), @account_code int)
RETURNS money
AS
BEGIN
    RETURN (SELECT ISNULL(SUM(CASE WHEN a.account_type IN ('Asset', 'Expense') THEN g.debit - g.credit ELSE g.credit - g.debit END), 0)
        FROM gl_trx g
        INNER JOIN account a ON a.account_code = g.account_code AND a.co_id = g.co_id
        WHERE g.co_id = @co_id AND g.account_code = @account_code AND g.status <> 'Void');
END
GO

-- ============================================================================
-- Stored procedures. Balances, ledgers and rent rolls are computed from trans:
-- a charge (effect D) stores a positive debit, a credit (effect C) a negative
-- credit, a deposit (effect N) both sides, so debit + credit summed over the
-- rows not reversed (status_code 900) is what the tenant owes. Overdue is the
-- open balance of normal charges (status_code 100) whose due_date has passed.
-- ============================================================================

CREATE PROCEDURE p3_system_new_licensee
    @co_id varchar(4)
AS
BEGIN
    UPDATE m_company SET
        billing_day = ISNULL(billing_day, 1),
        grace_period = ISNULL(grace_period, 5),
        billing_cycle = ISNULL(billing_cycle, 30),
        ar_method = ISNULL(ar_method, 'Balance Forward'),
        workorder_due_days = ISNULL(workorder_due_days, 7),
        def_tenant_type_code = ISNULL(def_tenant_type_code, 100),
        def_property_type_code = ISNULL(def_property_type_code, 100),
        fiscal_month = ISNULL(fiscal_month, 1),
        max_sites = ISNULL(max_sites, 1),
        creationdate = ISNULL(creationdate, GETDATE())
    WHERE co_id = @co_id;

    IF NOT EXISTS (SELECT site_id FROM site WHERE co_id = @co_id AND site_id = 1)
    BEGIN
        INSERT INTO site (site_id, co_id, description, creationdate, enteredby, lastupdated, lastuser_id)
        VALUES (1, @co_id, 'Main Site', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
    END

    IF NOT EXISTS (SELECT account_id FROM account WHERE co_id = @co_id)
    BEGIN
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC21006', @co_id, 1006, 'Accounts Receivable', 1000, 'Asset', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC22001', @co_id, 2001, 'Accounts Payable', 2000, 'Liability', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC22022', @co_id, 2022, 'Security Deposits Held', 2000, 'Liability', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC23005', @co_id, 3005, 'Opening Balance Equity', 3000, 'Equity', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24001', @co_id, 4001, 'Rent Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24002', @co_id, 4002, 'Parking Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24003', @co_id, 4003, 'Cleaning Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24004', @co_id, 4004, 'Laundry Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24005', @co_id, 4005, 'Vending Commission Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24006', @co_id, 4006, 'Late Fee Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24007', @co_id, 4007, 'NSF Fee Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24008', @co_id, 4008, 'Repair and Maintenance Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24009', @co_id, 4009, 'Application Fee Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24010', @co_id, 4010, 'Interest Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC24011', @co_id, 4011, 'Utility Income', 4000, 'Income', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO account (account_id, co_id, account_code, description, account_type_code, account_type, balance, active, notes, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('AC26031', @co_id, 6031, 'Miscellaneous Expense', 6000, 'Expense', 0, 1, 'System account', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
    END

    IF NOT EXISTS (SELECT trans_type_id FROM trans_type WHERE co_id = @co_id AND site_id = 1)
    BEGIN
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20001', @co_id, 1, 100, 'New', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20002', @co_id, 1, 101, 'Screening', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20003', @co_id, 1, 102, 'Prospect', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20004', @co_id, 1, 103, 'Tenant', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20005', @co_id, 1, 104, 'Moved Out', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20006', @co_id, 1, 105, 'On Lease', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20007', @co_id, 1, 106, 'Inactive', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20008', @co_id, 1, 107, 'Occupant', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20009', @co_id, 1, 108, 'Waiting', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TS0S20010', @co_id, 1, 109, 'Cosigner', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_type (tenant_type_id, co_id, site_id, tenant_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TY0S20001', @co_id, 1, 100, 'Residential', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO tenant_type (tenant_type_id, co_id, site_id, tenant_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TY0S20002', @co_id, 1, 200, 'Commercial', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_type (property_type_id, co_id, site_id, property_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PT0S20001', @co_id, 1, 100, 'Single Rental', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_type (property_type_id, co_id, site_id, property_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PT0S20002', @co_id, 1, 101, 'Building', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_type (property_type_id, co_id, site_id, property_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PT0S20003', @co_id, 1, 102, 'Commercial', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_type (property_type_id, co_id, site_id, property_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PT0S20004', @co_id, 1, 103, 'Unit', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_status (property_status_id, co_id, site_id, property_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PS0S20001', @co_id, 1, 100, 'Vacant', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_status (property_status_id, co_id, site_id, property_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PS0S20002', @co_id, 1, 101, 'On Lease', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_status (property_status_id, co_id, site_id, property_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PS0S20003', @co_id, 1, 102, 'Inactive', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO property_status (property_status_id, co_id, site_id, property_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PS0S20004', @co_id, 1, 103, 'Building', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO unit_type (unit_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('UT0S20001', @co_id, 1, 'Apartment', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO unit_type (unit_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('UT0S20002', @co_id, 1, 'House', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO unit_type (unit_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('UT0S20003', @co_id, 1, 'Condominium', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO unit_type (unit_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('UT0S20004', @co_id, 1, 'Townhouse', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_status (lease_status_id, co_id, site_id, lease_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LS0S20001', @co_id, 1, 100, 'Active', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_status (lease_status_id, co_id, site_id, lease_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LS0S20002', @co_id, 1, 300, 'Transferred', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_status (lease_status_id, co_id, site_id, lease_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LS0S20003', @co_id, 1, 900, 'Inactive', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO owner_type (owner_type_id, co_id, site_id, owner_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('OT0S20001', @co_id, 1, 100, 'Partnership', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO owner_type (owner_type_id, co_id, site_id, owner_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('OT0S20002', @co_id, 1, 101, 'Corporation', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO owner_type (owner_type_id, co_id, site_id, owner_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('OT0S20003', @co_id, 1, 102, 'Individual', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO owner_type (owner_type_id, co_id, site_id, owner_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('OT0S20004', @co_id, 1, 103, 'Government', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_status (trans_status_id, co_id, site_id, trans_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TU0S20001', @co_id, 1, 100, 'Normal', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_status (trans_status_id, co_id, site_id, trans_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TU0S20002', @co_id, 1, 700, 'Refunded', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_status (trans_status_id, co_id, site_id, trans_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TU0S20003', @co_id, 1, 900, 'Reversed', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_status (job_status_id, co_id, site_id, job_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JS0S20001', @co_id, 1, 100, 'New', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_status (job_status_id, co_id, site_id, job_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JS0S20002', @co_id, 1, 200, 'Complete', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_status (job_status_id, co_id, site_id, job_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JS0S20003', @co_id, 1, 300, 'In Progress', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_status (job_status_id, co_id, site_id, job_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JS0S20004', @co_id, 1, 400, 'Cancelled', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_status (job_status_id, co_id, site_id, job_status_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JS0S20005', @co_id, 1, 500, 'Parts Ordered', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO reason_type (reason_type_id, co_id, site_id, reason_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RT0S20001', @co_id, 1, 100, 'End of Lease', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO reason_type (reason_type_id, co_id, site_id, reason_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RT0S20002', @co_id, 1, 101, 'Eviction', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO reason_type (reason_type_id, co_id, site_id, reason_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RT0S20003', @co_id, 1, 102, 'Moved Out Early', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO reason_type (reason_type_id, co_id, site_id, reason_type_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RT0S20004', @co_id, 1, 103, 'Purchased Home', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20001', @co_id, 1, 100, 0, 'General Maintenance', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20002', @co_id, 1, 200, 1, 'To Do Reminder', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20003', @co_id, 1, 201, 1, 'Lease Expiration', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20004', @co_id, 1, 212, 1, 'Process Eviction', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20005', @co_id, 1, 216, 1, 'Make Ready', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20006', @co_id, 1, 218, 1, 'Move Tenant', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20007', @co_id, 1, 220, 1, 'Rent Increase', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20008', @co_id, 1, 221, 1, 'Post Monthly Rent Charges', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20009', @co_id, 1, 222, 1, 'Post Late Payments', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('JT0S20010', @co_id, 1, 223, 1, 'General Reminder', 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO priority_type (priority_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PY0S20001', @co_id, 1, 'Normal', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO priority_type (priority_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PY0S20002', @co_id, 1, 'Urgent', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO payment_type (payment_type_id, co_id, site_id, payment_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PE0S20001', @co_id, 1, 'CH', 'Check', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO payment_type (payment_type_id, co_id, site_id, payment_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PE0S20002', @co_id, 1, 'CS', 'Cash', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO payment_type (payment_type_id, co_id, site_id, payment_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PE0S20003', @co_id, 1, 'MO', 'Money Order', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO payment_type (payment_type_id, co_id, site_id, payment_code, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('PE0S20004', @co_id, 1, 'CC', 'Credit Card', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_type (lease_type_id, co_id, site_id, description, number_of_months, rent_surcharge, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LY0S20001', @co_id, 1, '12 Months', 12, 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_type (lease_type_id, co_id, site_id, description, number_of_months, rent_surcharge, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LY0S20002', @co_id, 1, '6 Months', 6, 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO lease_type (lease_type_id, co_id, site_id, description, number_of_months, rent_surcharge, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('LY0S20003', @co_id, 1, 'Month to Month', 1, 0, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20001', @co_id, 1, 1006, 9000, 'Tenant Payment', 'C', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20002', @co_id, 1, 4001, 9001, 'Rent Charge', 'D', 0, 0, 1, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20003', @co_id, 1, 4002, 9003, 'Parking Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20004', @co_id, 1, 4003, 9004, 'Cleaning Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20005', @co_id, 1, 4004, 9005, 'Laundry Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20006', @co_id, 1, 4005, 9006, 'Vending Commission', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20007', @co_id, 1, 4006, 9007, 'Late Payment Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20008', @co_id, 1, 4007, 9008, 'NSF Fee Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20009', @co_id, 1, 4008, 9009, 'Repair/Maintenance Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20010', @co_id, 1, 4009, 9010, 'Application Fee', 'C', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20011', @co_id, 1, 4001, 9011, 'Pro-rated Rent Charge', 'D', 0, 0, 1, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20012', @co_id, 1, 2022, 9012, 'Security Deposit', 'N', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20013', @co_id, 1, 2022, 9013, 'Pet Deposit', 'N', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20014', @co_id, 1, 2022, 9014, 'Key Deposit', 'N', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20015', @co_id, 1, 6031, 9015, 'Misc. Credit', 'C', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20016', @co_id, 1, 4001, 9016, 'Subsidized Rent Charge', 'D', 0, 0, 1, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20017', @co_id, 1, 1006, 9017, 'Subsidized Payment', 'C', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20018', @co_id, 1, 4010, 9018, 'Interest Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20019', @co_id, 1, 4011, 9019, 'Electricity Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20020', @co_id, 1, 4011, 9020, 'Water Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20021', @co_id, 1, 4011, 9021, 'Gas Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20022', @co_id, 1, 2022, 9022, 'Security Deposit Refund', 'N', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20023', @co_id, 1, 6031, 9023, 'Tenant Refund Check', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('TT0S20024', @co_id, 1, 6031, 9002, 'Misc. Charge', 'D', 0, 0, 0, 1, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RL0S20001', @co_id, 1, 'Spouse', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RL0S20002', @co_id, 1, 'Child', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RL0S20003', @co_id, 1, 'Parent', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RL0S20004', @co_id, 1, 'Roommate', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('RL0S20005', @co_id, 1, 'Other', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('CL0S20001', @co_id, 1, 'Black', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('CL0S20002', @co_id, 1, 'White', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('CL0S20003', @co_id, 1, 'Silver', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('CL0S20004', @co_id, 1, 'Red', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('CL0S20005', @co_id, 1, 'Blue', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('VO0S20001', @co_id, 1, 'Plumbing', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('VO0S20002', @co_id, 1, 'Electrical', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('VO0S20003', @co_id, 1, 'Landscaping', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('VO0S20004', @co_id, 1, 'Cleaning', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
        INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id) VALUES ('VO0S20005', @co_id, 1, 'Supplies', GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM');
    END
END
GO

CREATE PROCEDURE p3_ui_clone_site_lists
    @from_site_id int,
    @to_site_id int,
    @co_id varchar(4)
AS
BEGIN
    INSERT INTO address_type (address_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT address_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM address_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO amenity (amenity_id, co_id, site_id, description, monthly_cost, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT amenity_id, @co_id, @to_site_id, description, monthly_cost, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM amenity
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO appliance_type (appliance_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT appliance_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM appliance_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO color (color_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT color_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM color
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO job_status (job_status_id, job_status_code, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT job_status_id, job_status_code, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM job_status
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO job_type (job_type_id, co_id, site_id, job_type_code, non_maint, description, cost, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT job_type_id, @co_id, @to_site_id, job_type_code, non_maint, description, cost, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM job_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO lease_status (lease_status_id, co_id, site_id, lease_status_code, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT lease_status_id, @co_id, @to_site_id, lease_status_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM lease_status
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO lease_type (lease_type_id, co_id, site_id, description, number_of_months, rent_surcharge, lastupdated, lastuser_id, creationdate, enteredby)
    SELECT lease_type_id, @co_id, @to_site_id, description, number_of_months, rent_surcharge, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM lease_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO owner_type (owner_type_id, co_id, site_id, owner_type_code, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT owner_type_id, @co_id, @to_site_id, owner_type_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM owner_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO payment_type (payment_type_id, co_id, site_id, payment_code, description, lastupdated, lastuser_id, creationdate, enteredby)
    SELECT payment_type_id, @co_id, @to_site_id, payment_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM payment_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO priority_type (priority_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT priority_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM priority_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO property_status (property_status_id, property_status_code, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT property_status_id, property_status_code, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM property_status
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO property_type (property_type_id, co_id, site_id, property_type_code, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT property_type_id, @co_id, @to_site_id, property_type_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM property_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO reason_type (reason_type_id, reason_type_code, co_id, site_id, description, creationdate, lastuser_id, enteredby, lastupdated)
    SELECT reason_type_id, reason_type_code, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', 'SYSTEM', GETDATE() FROM reason_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO referral_type (referral_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT referral_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM referral_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO relationship (relationship_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT relationship_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM relationship
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO tenant_activity_type (tenant_activity_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT tenant_activity_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM tenant_activity_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO tenant_status (tenant_status_id, co_id, site_id, tenant_status_code, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT tenant_status_id, @co_id, @to_site_id, tenant_status_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM tenant_status
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO tenant_type (tenant_type_id, tenant_type_code, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT tenant_type_id, tenant_type_code, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM tenant_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO termination_type (termination_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT termination_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM termination_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO trans_status (trans_status_id, co_id, site_id, trans_status_code, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT trans_status_id, @co_id, @to_site_id, trans_status_code, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM trans_status
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO trans_type (trans_type_id, co_id, site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT trans_type_id, @co_id, @to_site_id, account_code, trans_code, description, effect, charge_per_unit, due_days, apply_late_fees, tenant_related, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM trans_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO unit_type (unit_type_id, co_id, site_id, description, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT unit_type_id, @co_id, @to_site_id, description, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM unit_type
    WHERE site_id = @from_site_id AND co_id = @co_id;

    INSERT INTO vendor_type (vendor_type_id, co_id, site_id, vendor_type, creationdate, enteredby, lastupdated, lastuser_id)
    SELECT vendor_type_id, @co_id, @to_site_id, vendor_type, GETDATE(), 'SYSTEM', GETDATE(), 'SYSTEM' FROM vendor_type
    WHERE site_id = @from_site_id AND co_id = @co_id;
END
GO

CREATE PROCEDURE p3_ui_delete_cloned_site_lists
    @site_id int,
    @co_id varchar(4)
AS
BEGIN
    DELETE FROM address_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM amenity WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM appliance_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM color WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM job_status WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM job_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM lease_status WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM lease_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM owner_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM payment_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM priority_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM property_status WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM property_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM reason_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM referral_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM relationship WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM tenant_activity_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM tenant_status WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM tenant_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM termination_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM trans_status WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM trans_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM unit_type WHERE site_id = @site_id AND co_id = @co_id;
    DELETE FROM vendor_type WHERE site_id = @site_id AND co_id = @co_id;
END
GO

-- Tenants: lists, combos, trees, balances, ledger.

CREATE PROCEDURE p3_ui_get_tenant_balances
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT t.tenant_id,
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS balance,
        (SELECT CONVERT(money, ISNULL(SUM(x.balance), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.effect = 'D'
            AND x.status_code = 100 AND x.balance > 0 AND x.due_date < GETDATE()) AS overdue_balance,
        (SELECT COUNT(*) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.trans_code = 9008 AND x.status_code <> 900) AS nsf_count,
        (SELECT CONVERT(money, ISNULL(SUM(x.debit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.trans_code IN (9012, 9013, 9014) AND x.status_code = 100) AS tot_deposit,
        CONVERT(varchar(12), l.move_in, 101) AS move_in,
        CONVERT(varchar(12), l.move_out, 101) AS move_out,
        l.rent, l.property_id, p.unit_code
    FROM tenant t
    LEFT JOIN lease l ON l.tenant_id = t.tenant_id AND l.co_id = t.co_id AND l.site_id = t.site_id AND l.lease_status_code = 100
    LEFT JOIN property p ON p.property_id = l.property_id AND p.co_id = l.co_id AND p.site_id = l.site_id
    WHERE t.co_id = @co_id AND t.site_id = @site_id AND t.tenant_id = @tenant_id;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_ledger
    @tenant_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_id, CONVERT(varchar(12), trans_date, 101) AS [Date], trans_code AS [Code],
        (SELECT tt.description FROM trans_type tt WHERE tt.trans_code = trans.trans_code AND tt.co_id = trans.co_id AND tt.site_id = trans.site_id) AS [Transaction],
        debit AS [Debit], credit AS [Credit], balance AS [Line Bal.], effect
    FROM trans
    WHERE co_id = @co_id AND site_id = @site_id AND tenant_id = @tenant_id
    ORDER BY trans_date, trans_id;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_list
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Tenant Name], s.description AS [Status],
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS [Balance],
        t.phone AS [Phone], t.address AS [Address]
    FROM tenant t
    LEFT JOIN tenant_status s ON s.tenant_status_id = t.tenant_status_id AND s.co_id = t.co_id AND s.site_id = t.site_id
    WHERE t.co_id = @co_id AND t.site_id = @site_id
    ORDER BY t.last_name, t.first_name;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_with_status
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS t_name,
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS balance,
        (SELECT CONVERT(money, ISNULL(SUM(x.balance), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.effect = 'D'
            AND x.status_code = 100 AND x.balance > 0 AND x.due_date < GETDATE()) AS overdue,
        t.tenant_status_code
    FROM tenant t
    WHERE t.co_id = @co_id AND t.site_id = @site_id
    ORDER BY t.last_name, t.first_name;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT tenant_id, ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') + ' (' + tenant_id + ')' AS t_name
    FROM tenant
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY last_name, first_name;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_with_lease
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') + ' (' + t.tenant_id + ')' AS t_name
    FROM tenant t
    WHERE t.co_id = @co_id AND t.site_id = @site_id
        AND EXISTS (SELECT l.lease_id FROM lease l WHERE l.tenant_id = t.tenant_id AND l.co_id = t.co_id AND l.site_id = t.site_id AND l.lease_status_code = 100)
    ORDER BY t.last_name, t.first_name;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_with_no_lease
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') + ' (' + t.tenant_id + ')' AS t_name
    FROM tenant t
    WHERE t.co_id = @co_id AND t.site_id = @site_id
        AND NOT EXISTS (SELECT l.lease_id FROM lease l WHERE l.tenant_id = t.tenant_id AND l.co_id = t.co_id AND l.site_id = t.site_id AND l.lease_status_code = 100)
    ORDER BY t.last_name, t.first_name;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_all_for_mailmerge
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Tenant Name], s.description AS [Status],
        CONVERT(varchar(12), l.move_out, 101) AS [Move-out], l.rent AS [Rent],
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS [Balance],
        (SELECT CONVERT(money, ISNULL(SUM(x.balance), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.effect = 'D'
            AND x.status_code = 100 AND x.balance > 0 AND x.due_date < GETDATE()) AS [Overdue]
    FROM tenant t
    LEFT JOIN tenant_status s ON s.tenant_status_id = t.tenant_status_id AND s.co_id = t.co_id AND s.site_id = t.site_id
    LEFT JOIN lease l ON l.tenant_id = t.tenant_id AND l.co_id = t.co_id AND l.site_id = t.site_id AND l.lease_status_code = 100
    WHERE t.co_id = @co_id AND t.site_id = @site_id
    ORDER BY t.last_name, t.first_name;
END
GO

CREATE PROCEDURE p3_ui_get_mailmerge_proc
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT c.description AS company_name, c.address AS company_address, c.city AS company_city, c.state AS company_state,
        c.zip AS company_zip, c.phone AS company_phone, c.fax AS company_fax, c.email AS company_email,
        s.description AS site_name, s.address1 AS site_address, s.city AS site_city, s.state AS site_state, s.zip AS site_zip,
        s.phone AS site_phone, CONVERT(varchar(12), GETDATE(), 101) AS today,
        t.tenant_id, t.first_name, t.mi, t.last_name, t.address, t.city, t.state, t.zip, t.phone, t.email
    FROM m_company c
    LEFT JOIN site s ON s.co_id = c.co_id AND s.site_id = @site_id
    LEFT JOIN tenant t ON t.co_id = c.co_id AND t.site_id = @site_id AND t.tenant_id = @tenant_id
    WHERE c.co_id = @co_id;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_notes
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT notes_id AS id, notes AS [Note], CONVERT(varchar(12), creationdate, 101) AS [Date], enteredby AS [Posted By]
    FROM notes
    WHERE co_id = @co_id AND site_id = @site_id AND tenant_id = @tenant_id
    ORDER BY creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_occupants
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT o.occupant_id AS id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Occupant Name],
        CONVERT(varchar(12), t.dob, 101) AS DOB, r.description AS [Relationship]
    FROM occupant o
    LEFT JOIN tenant t ON t.tenant_id = o.occupant_id AND t.co_id = o.co_id AND t.site_id = o.site_id
    LEFT JOIN relationship r ON r.relationship_id = o.relationship_id AND r.co_id = o.co_id AND r.site_id = o.site_id
    WHERE o.co_id = @co_id AND o.site_id = @site_id AND o.tenant_id = @tenant_id;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_recurring_charges
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT rc.recurring_charge_id AS id, tt.description AS [Trans Type], rc.amount AS [Amount], rc.billing_frequency AS [Frequency],
        CONVERT(varchar(12), rc.expiration_date, 101) AS [Expires]
    FROM recurring_charge rc
    LEFT JOIN trans_type tt ON tt.trans_code = rc.trans_code AND tt.co_id = rc.co_id AND tt.site_id = rc.site_id
    WHERE rc.co_id = @co_id AND rc.site_id = @site_id AND rc.tenant_id = @tenant_id;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_nsf_eligible_trans
    @tenant_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_id, CONVERT(varchar(12), trans_date, 101) + ' #' + ISNULL(reference, '') + ' ' + CONVERT(varchar(20), 0 - credit) AS Description
    FROM trans
    WHERE co_id = @co_id AND site_id = @site_id AND tenant_id = @tenant_id AND trans_code = 9000 AND status_code = 100
    ORDER BY trans_date DESC;
END
GO

CREATE PROCEDURE p3_ui_get_tenant_active_deposits
    @tenant_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_id, ISNULL(description, '') + ' ' + CONVERT(varchar(20), debit) AS Description
    FROM trans
    WHERE co_id = @co_id AND site_id = @site_id AND tenant_id = @tenant_id AND trans_code IN (9012, 9013, 9014) AND status_code = 100
    ORDER BY trans_date;
END
GO

CREATE PROCEDURE p3_ui_get_open_workorders_by_tenant
    @co_id varchar(4),
    @site_id int,
    @tenant_id varchar(15)
AS
BEGIN
    SELECT j.job_id, CONVERT(varchar(12), j.creationdate, 101) AS [Date], jt.description AS [Job Type], js.description AS [Status],
        v.company_name AS [Vendor], ISNULL(te.first_name, '') + ' ' + ISNULL(te.last_name, '') AS [Technician], j.description AS [Comment]
    FROM job j
    LEFT JOIN job_type jt ON jt.job_type_id = j.job_type_id AND jt.co_id = j.co_id AND jt.site_id = j.site_id
    LEFT JOIN job_status js ON js.job_status_id = j.job_status_id AND js.co_id = j.co_id AND js.site_id = j.site_id
    LEFT JOIN vendor v ON v.vendor_id = j.vendor_id AND v.co_id = j.co_id
    LEFT JOIN technician te ON te.technician_id = j.technician_id AND te.co_id = j.co_id AND te.site_id = j.site_id
    WHERE j.co_id = @co_id AND j.site_id = @site_id AND j.tenant_id = @tenant_id
        AND j.job_status_code NOT IN (200, 400) AND ISNULL(jt.non_maint, 0) = 0
    ORDER BY j.creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_search_tenant
    @co_id varchar(4),
    @site_id int,
    @criteria varchar(100)
AS
BEGIN
    SELECT t.tenant_id AS ID, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Name], s.description AS [Status],
        t.phone AS [Phone], t.address AS [Address], t.city AS [City]
    FROM tenant t
    LEFT JOIN tenant_status s ON s.tenant_status_id = t.tenant_status_id AND s.co_id = t.co_id AND s.site_id = t.site_id
    WHERE t.co_id = @co_id AND t.site_id = @site_id
        AND (t.tenant_id LIKE '%' + @criteria + '%' OR t.first_name LIKE '%' + @criteria + '%' OR t.last_name LIKE '%' + @criteria + '%'
            OR t.phone LIKE '%' + @criteria + '%' OR t.address LIKE '%' + @criteria + '%')
    ORDER BY t.last_name, t.first_name;
END
GO

-- Rent roll: one row per active lease (lease_status_code 100).

CREATE PROCEDURE p3_ui_get_rentroll
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT p.unit_code AS [Unit Code], ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Name],
        CONVERT(varchar(12), l.move_in, 101) AS [Move-In], CONVERT(varchar(12), l.move_out, 101) AS [Move-Out],
        l.rent AS [Rent], l.subsized_rent AS [Subsidy],
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS Balance,
        (SELECT CONVERT(money, ISNULL(SUM(x.balance), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.effect = 'D'
            AND x.status_code = 100 AND x.balance > 0 AND x.due_date < GETDATE()) AS Overdue,
        (SELECT CONVERT(money, ISNULL(SUM(x.debit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.trans_code IN (9012, 9013, 9014) AND x.status_code = 100) AS [Deposit],
        (SELECT COUNT(*) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.trans_code = 9008 AND x.status_code <> 900) AS [NSFs],
        t.phone AS [Phone], pt.description AS [Property Type], l.property_id AS [Property ID], p.address AS [Address],
        l.tenant_id, p.property_code, p.p_manager_id, p.property_type_id AS [Prop. Type ID], ts.description AS [Tenant Status], l.lease_id
    FROM lease l
    INNER JOIN tenant t ON t.tenant_id = l.tenant_id AND t.co_id = l.co_id AND t.site_id = l.site_id
    LEFT JOIN property p ON p.property_id = l.property_id AND p.co_id = l.co_id AND p.site_id = l.site_id
    LEFT JOIN property_type pt ON pt.property_type_id = p.property_type_id AND pt.co_id = p.co_id AND pt.site_id = p.site_id
    LEFT JOIN tenant_status ts ON ts.tenant_status_id = t.tenant_status_id AND ts.co_id = t.co_id AND ts.site_id = t.site_id
    WHERE l.co_id = @co_id AND l.site_id = @site_id AND l.lease_status_code = 100
    ORDER BY p.unit_code;
END
GO

CREATE PROCEDURE p3_ui_get_rentroll_for_tree
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT t.tenant_id, ISNULL(p.unit_code, '') + ' - ' + ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS name,
        (SELECT CONVERT(money, ISNULL(SUM(x.debit + x.credit), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.status_code <> 900) AS balance,
        (SELECT CONVERT(money, ISNULL(SUM(x.balance), 0)) FROM trans x
            WHERE x.co_id = t.co_id AND x.site_id = t.site_id AND x.tenant_id = t.tenant_id AND x.effect = 'D'
            AND x.status_code = 100 AND x.balance > 0 AND x.due_date < GETDATE()) AS overdue
    FROM lease l
    INNER JOIN tenant t ON t.tenant_id = l.tenant_id AND t.co_id = l.co_id AND t.site_id = l.site_id
    LEFT JOIN property p ON p.property_id = l.property_id AND p.co_id = l.co_id AND p.site_id = l.site_id
    WHERE l.co_id = @co_id AND l.site_id = @site_id AND l.lease_status_code = 100
    ORDER BY p.unit_code;
END
GO

-- Active leases of the site with no normal rent or prorated rent posted for @ref_month
-- (the M/1/YYYY text that ProcessTrans stores in trans.ref_month).
CREATE PROCEDURE p3_ui_eligible_for_rent_lease_by_month
    @co_id varchar(4),
    @site_id int,
    @ref_month varchar(30)
AS
BEGIN
    SELECT l.lease_id, l.rent, l.subsized_rent AS Subsidy, l.property_code,
        ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS Name, l.tenant_id
    FROM lease l
    INNER JOIN tenant t ON t.tenant_id = l.tenant_id AND t.co_id = l.co_id AND t.site_id = l.site_id
    WHERE l.co_id = @co_id AND l.site_id = @site_id AND l.lease_status_code = 100
        AND NOT EXISTS (SELECT x.trans_id FROM trans x
            WHERE x.co_id = l.co_id AND x.site_id = l.site_id AND x.tenant_id = l.tenant_id
            AND x.trans_code IN (9001, 9011) AND x.status_code = 100 AND x.ref_month = @ref_month)
    ORDER BY l.property_code;
END
GO

CREATE PROCEDURE p3_ui_get_undeposited_trans
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT x.trans_id, CONVERT(varchar(12), x.trans_date, 101) AS [Date], CONVERT(money, 0 - x.credit) AS [Amount], x.payment_code AS [Cd],
        (SELECT tt.description FROM trans_type tt WHERE tt.trans_code = x.trans_code AND tt.co_id = x.co_id AND tt.site_id = x.site_id) AS [Trans Description], ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Tenant],
        x.property_id AS [Prop ID], x.trans_code AS [Code], x.effect
    FROM trans x
    LEFT JOIN tenant t ON t.tenant_id = x.tenant_id AND t.co_id = x.co_id AND t.site_id = x.site_id
    WHERE x.co_id = @co_id AND x.site_id = @site_id AND x.deposited = 0 AND x.status_code = 100
        AND x.effect IN ('C', 'N') AND ISNULL(x.payment_code, '') <> ''
    ORDER BY x.trans_date;
END
GO

CREATE PROCEDURE get_line_item_distributions
    @co_id varchar(4),
    @site_id int,
    @trans_id varchar(15)
AS
BEGIN
    SELECT x.trans_id, CONVERT(varchar(12), x.trans_date, 101) AS [Date], x.trans_code AS [Code], x.description AS [Description], li.amount AS [Amount Applied]
    FROM line_item li
    INNER JOIN trans x ON x.trans_id = li.beneficiary_trans_id AND x.co_id = li.co_id AND x.site_id = li.site_id
    WHERE li.co_id = @co_id AND li.site_id = @site_id AND li.trans_id = @trans_id
    UNION ALL
    SELECT x.trans_id, CONVERT(varchar(12), x.trans_date, 101), x.trans_code, x.description, li.amount
    FROM line_item li
    INNER JOIN trans x ON x.trans_id = li.trans_id AND x.co_id = li.co_id AND x.site_id = li.site_id
    WHERE li.co_id = @co_id AND li.site_id = @site_id AND li.beneficiary_trans_id = @trans_id;
END
GO

-- Properties, units, leases, amenities, appliances.

CREATE PROCEDURE p3_ui_get_property_list
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT p.property_id AS Property_ID, pt.description AS [Property Type], ps.description AS [Status], p.unit_code AS [Code],
        p.rent AS [Rent], p.address AS [Address], p.square_footage AS [Sq. Footage]
    FROM property p
    LEFT JOIN property_type pt ON pt.property_type_id = p.property_type_id AND pt.co_id = p.co_id AND pt.site_id = p.site_id
    LEFT JOIN property_status ps ON ps.property_status_id = p.property_status_id AND ps.co_id = p.co_id AND ps.site_id = p.site_id
    WHERE p.co_id = @co_id AND p.site_id = @site_id
    ORDER BY p.property_code, p.unit_code;
END
GO

CREATE PROCEDURE p3_ui_get_properties_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT property_id, ISNULL(unit_code, '') + ' - ' + ISNULL(address, '') AS p_name
    FROM property
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY property_code, unit_code;
END
GO

CREATE PROCEDURE p3_ui_get_properties_with_status
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT property_id, ISNULL(unit_code, '') + ' - ' + ISNULL(address, '') AS p_name, property_status_code
    FROM property
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY property_code, unit_code;
END
GO

-- Rentable units (not buildings, not inactive) with no active lease.
CREATE PROCEDURE p3_ui_get_properties_with_no_lease
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT p.property_id, ISNULL(p.unit_code, '') + ' - ' + ISNULL(p.address, '') AS p_name
    FROM property p
    WHERE p.co_id = @co_id AND p.site_id = @site_id AND ISNULL(p.property_status_code, 100) NOT IN (102, 103)
        AND NOT EXISTS (SELECT l.lease_id FROM lease l WHERE l.property_id = p.property_id AND l.co_id = p.co_id AND l.site_id = p.site_id AND l.lease_status_code = 100)
    ORDER BY p.property_code, p.unit_code;
END
GO

-- Vacant units (property_status_code 100).
CREATE PROCEDURE p3_ui_get_rentable_properties
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT property_id, ISNULL(unit_code, '') + ' - ' + ISNULL(address, '') AS p_name
    FROM property
    WHERE co_id = @co_id AND site_id = @site_id AND property_status_code = 100
    ORDER BY property_code, unit_code;
END
GO

-- Units of a property: rows sharing its property_code, the property itself left out.
CREATE PROCEDURE p3_ui_get_property_units
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15),
    @property_code varchar(15)
AS
BEGIN
    SELECT property_id, unit_code AS [Unit Code], CONVERT(varchar(10), bedrooms) AS [BD], CONVERT(varchar(10), bathrooms) AS [BA],
        rent AS [Rent], deposit_amount AS [Deposit]
    FROM property
    WHERE co_id = @co_id AND site_id = @site_id AND property_code = @property_code AND property_id <> @property_id
    ORDER BY unit_code;
END
GO

CREATE PROCEDURE p3_ui_get_property_leases
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT l.lease_id, ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Tenant],
        CONVERT(varchar(12), l.move_in, 101) AS [Move-in], CONVERT(varchar(12), l.move_out, 101) AS [Move-out], l.rent AS [Rent]
    FROM lease l
    LEFT JOIN tenant t ON t.tenant_id = l.tenant_id AND t.co_id = l.co_id AND t.site_id = l.site_id
    WHERE l.co_id = @co_id AND l.site_id = @site_id AND l.property_id = @property_id AND l.lease_status_code = 100
    ORDER BY l.move_in;
END
GO

CREATE PROCEDURE p3_ui_get_property_ledger
    @property_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_id, CONVERT(varchar(12), trans_date, 101) AS [Date], trans_code AS [Code],
        (SELECT tt.description FROM trans_type tt WHERE tt.trans_code = trans.trans_code AND tt.co_id = trans.co_id AND tt.site_id = trans.site_id) AS [Transaction],
        debit AS [Debit], credit AS [Credit], balance AS [Line Bal.], effect
    FROM trans
    WHERE co_id = @co_id AND site_id = @site_id AND property_id = @property_id
    ORDER BY trans_date, trans_id;
END
GO

CREATE PROCEDURE p3_ui_get_property_notes
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT notes_id AS id, notes AS [Note], CONVERT(varchar(12), creationdate, 101) AS [Date], enteredby AS [Posted By]
    FROM notes
    WHERE co_id = @co_id AND site_id = @site_id AND property_id = @property_id
    ORDER BY creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_get_open_workorders_by_property
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT j.job_id, CONVERT(varchar(12), j.creationdate, 101) AS [Date], jt.description AS [Job Type], js.description AS [Status],
        v.company_name AS [Vendor], ISNULL(te.first_name, '') + ' ' + ISNULL(te.last_name, '') AS [Technician], j.description AS [Comment]
    FROM job j
    LEFT JOIN job_type jt ON jt.job_type_id = j.job_type_id AND jt.co_id = j.co_id AND jt.site_id = j.site_id
    LEFT JOIN job_status js ON js.job_status_id = j.job_status_id AND js.co_id = j.co_id AND js.site_id = j.site_id
    LEFT JOIN vendor v ON v.vendor_id = j.vendor_id AND v.co_id = j.co_id
    LEFT JOIN technician te ON te.technician_id = j.technician_id AND te.co_id = j.co_id AND te.site_id = j.site_id
    WHERE j.co_id = @co_id AND j.site_id = @site_id AND j.property_id = @property_id
        AND j.job_status_code NOT IN (200, 400) AND ISNULL(jt.non_maint, 0) = 0
    ORDER BY j.creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_get_amenities
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT description, monthly_cost, amenity_id
    FROM amenity
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY description;
END
GO

CREATE PROCEDURE p3_ui_get_property_amenities
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT a.description, a.monthly_cost, a.amenity_id
    FROM property_amenity pa
    INNER JOIN amenity a ON a.amenity_id = pa.amenity_id AND a.co_id = pa.co_id AND a.site_id = pa.site_id
    WHERE pa.co_id = @co_id AND pa.site_id = @site_id AND pa.property_id = @property_id
    ORDER BY a.description;
END
GO

CREATE PROCEDURE p3_ui_get_property_appliances
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT a.appliance_id, b.manufacturer AS [Brand], a.model AS [Model], a.serial_number AS [Serial Number]
    FROM appliance a
    LEFT JOIN brand b ON b.brand_id = a.brand_id AND b.co_id = a.co_id
    WHERE a.co_id = @co_id AND a.site_id = @site_id
        AND (a.property_id = @property_id OR a.appliance_id IN (SELECT pa.appliance_id FROM property_appliance pa
            WHERE pa.co_id = @co_id AND pa.site_id = @site_id AND pa.property_id = @property_id));
END
GO

CREATE PROCEDURE p3_ui_get_appliances_by_property_id
    @co_id varchar(4),
    @site_id int,
    @property_id varchar(15)
AS
BEGIN
    SELECT a.appliance_id, ISNULL(at.description, '') + ' ' + ISNULL(a.model, '') AS t_name
    FROM appliance a
    LEFT JOIN appliance_type at ON at.appliance_type_id = a.appliance_type_id AND at.co_id = a.co_id AND at.site_id = a.site_id
    WHERE a.co_id = @co_id AND a.site_id = @site_id
        AND (a.property_id = @property_id OR a.appliance_id IN (SELECT pa.appliance_id FROM property_appliance pa
            WHERE pa.co_id = @co_id AND pa.site_id = @site_id AND pa.property_id = @property_id));
END
GO

CREATE PROCEDURE p3_ui_search_property
    @co_id varchar(4),
    @site_id int,
    @criteria varchar(100)
AS
BEGIN
    SELECT property_id AS ID, property_code AS [Property Code], unit_code AS [Unit Code], address AS [Address], city AS [City], rent AS [Rent]
    FROM property
    WHERE co_id = @co_id AND site_id = @site_id
        AND (property_id LIKE '%' + @criteria + '%' OR property_code LIKE '%' + @criteria + '%' OR unit_code LIKE '%' + @criteria + '%'
            OR address LIKE '%' + @criteria + '%' OR city LIKE '%' + @criteria + '%')
    ORDER BY property_code, unit_code;
END
GO

-- Owners, vendors, managers, technicians, users, accounts, transaction types.

CREATE PROCEDURE p3_ui_get_owner_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT owner_id, CASE WHEN ISNULL(company_name, '') <> '' THEN company_name ELSE ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') END AS [Name]
    FROM owner
    WHERE co_id = @co_id
    ORDER BY company_name, last_name;
END
GO

-- Transactions of the owner's own and of the properties the owner holds (property_owner).
CREATE PROCEDURE p3_ui_get_owner_ledger
    @owner_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_id, CONVERT(varchar(12), trans_date, 101) AS [Date], trans_code AS [Code],
        (SELECT tt.description FROM trans_type tt WHERE tt.trans_code = trans.trans_code AND tt.co_id = trans.co_id AND tt.site_id = trans.site_id) AS [Transaction],
        debit AS [Debit], credit AS [Credit], balance AS [Balance], effect
    FROM trans
    WHERE co_id = @co_id AND site_id = @site_id
        AND (owner_id = @owner_id OR property_id IN (SELECT po.property_id FROM property_owner po
            WHERE po.co_id = @co_id AND po.site_id = @site_id AND po.owner_id = @owner_id))
    ORDER BY trans_date, trans_id;
END
GO

CREATE PROCEDURE p3_ui_get_owner_notes
    @co_id varchar(4),
    @site_id int,
    @owner_id varchar(15)
AS
BEGIN
    SELECT notes_id AS id, notes AS [Note], CONVERT(varchar(12), creationdate, 101) AS [Date], enteredby AS [Posted By]
    FROM notes
    WHERE co_id = @co_id AND site_id = @site_id AND owner_id = @owner_id
    ORDER BY creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_get_owner_recurring_charges
    @co_id varchar(4),
    @site_id int,
    @owner_id varchar(15)
AS
BEGIN
    SELECT rc.recurring_charge_id AS id, tt.description AS [Trans Type], rc.amount AS [Amount], rc.billing_frequency AS [Frequency],
        CONVERT(varchar(12), rc.expiration_date, 101) AS [Expires]
    FROM recurring_charge rc
    LEFT JOIN trans_type tt ON tt.trans_code = rc.trans_code AND tt.co_id = rc.co_id AND tt.site_id = rc.site_id
    WHERE rc.co_id = @co_id AND rc.site_id = @site_id AND rc.owner_id = @owner_id;
END
GO

CREATE PROCEDURE p3_ui_get_vendor_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT vendor_id, CASE WHEN ISNULL(company_name, '') <> '' THEN company_name ELSE ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') END AS t_name
    FROM vendor
    WHERE co_id = @co_id
    ORDER BY company_name, last_name;
END
GO

CREATE PROCEDURE p3_ui_get_vendor_notes
    @co_id varchar(4),
    @site_id int,
    @vendor_id varchar(15)
AS
BEGIN
    SELECT notes_id AS id, notes AS [Note], CONVERT(varchar(12), creationdate, 101) AS [Date], enteredby AS [Posted By]
    FROM notes
    WHERE co_id = @co_id AND site_id = @site_id AND vendor_id = @vendor_id
    ORDER BY creationdate DESC;
END
GO

CREATE PROCEDURE p3_ui_get_vendor_recurring_charges
    @co_id varchar(4),
    @site_id int,
    @vendor_id varchar(15)
AS
BEGIN
    SELECT rc.recurring_charge_id AS id, tt.description AS [Trans Type], rc.amount AS [Amount], rc.billing_frequency AS [Frequency],
        CONVERT(varchar(12), rc.expiration_date, 101) AS [Expires]
    FROM recurring_charge rc
    LEFT JOIN trans_type tt ON tt.trans_code = rc.trans_code AND tt.co_id = rc.co_id AND tt.site_id = rc.site_id
    WHERE rc.co_id = @co_id AND rc.site_id = @site_id AND rc.vendor_id = @vendor_id;
END
GO

CREATE PROCEDURE p3_ui_search_Vendor
    @co_id varchar(4),
    @site_id int,
    @criteria varchar(100)
AS
BEGIN
    SELECT vendor_id AS ID, company_name AS [Company], ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') AS [Name], phone AS [Phone], city AS [City]
    FROM vendor
    WHERE co_id = @co_id
        AND (vendor_id LIKE '%' + @criteria + '%' OR company_name LIKE '%' + @criteria + '%' OR first_name LIKE '%' + @criteria + '%'
            OR last_name LIKE '%' + @criteria + '%' OR phone LIKE '%' + @criteria + '%')
    ORDER BY company_name;
END
GO

CREATE PROCEDURE p3_ui_get_recurring_charges
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT rc.recurring_charge_id AS id, tt.description AS [Trans Type], rc.amount AS [Amount], rc.billing_frequency AS [Frequency],
        CONVERT(varchar(12), rc.expiration_date, 101) AS [Expires],
        ISNULL(t.first_name, '') + ' ' + ISNULL(t.last_name, '') AS [Tenant], v.company_name AS [Vendor],
        ISNULL(o.first_name, '') + ' ' + ISNULL(o.last_name, '') AS [Owner]
    FROM recurring_charge rc
    LEFT JOIN trans_type tt ON tt.trans_code = rc.trans_code AND tt.co_id = rc.co_id AND tt.site_id = rc.site_id
    LEFT JOIN tenant t ON t.tenant_id = rc.tenant_id AND t.co_id = rc.co_id AND t.site_id = rc.site_id
    LEFT JOIN vendor v ON v.vendor_id = rc.vendor_id AND v.co_id = rc.co_id
    LEFT JOIN owner o ON o.owner_id = rc.owner_id AND o.co_id = rc.co_id
    WHERE rc.co_id = @co_id AND rc.site_id = @site_id;
END
GO

-- Transactions posted by a recurring charge: RunAllRecurringItems passes its id as reference.
CREATE PROCEDURE p3_ui_get_recurring_offsprings
    @recurring_charge_id varchar(15),
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT x.trans_id, CONVERT(varchar(12), x.trans_date, 101) AS [Date], x.credit AS [Credit], x.debit AS [Debit], x.balance AS [Balance],
        (SELECT tt.description FROM trans_type tt WHERE tt.trans_code = x.trans_code AND tt.co_id = x.co_id AND tt.site_id = x.site_id) AS [Trans Description], x.property_id AS [Prop ID], x.tenant_id AS [Tenant], x.vendor_id AS [Vendor],
        x.trans_code AS [Code], x.bank_account_id AS [Bank Account], x.effect
    FROM trans x
    WHERE x.co_id = @co_id AND x.site_id = @site_id AND x.reference = @recurring_charge_id
    ORDER BY x.trans_date;
END
GO

CREATE PROCEDURE p3_ui_get_managers
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT p_manager_id, ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') AS [Name]
    FROM p_manager
    WHERE co_id = @co_id
    ORDER BY last_name, first_name;
END
GO

CREATE PROCEDURE p3_ui_get_technician_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT technician_id, ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') AS t_name
    FROM technician
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY last_name, first_name;
END
GO

CREATE PROCEDURE p3_ui_get_job_activity
    @co_id varchar(4),
    @site_id int,
    @job_id varchar(15)
AS
BEGIN
    SELECT ja.job_activity_id, CONVERT(varchar(12), ja.creationdate, 101) AS [Date],
        ISNULL(te.first_name, '') + ' ' + ISNULL(te.last_name, '') AS [Technician], v.company_name AS [Vendor],
        ja.comment AS [Comment], ja.cost AS [Cost]
    FROM job_activity ja
    LEFT JOIN technician te ON te.technician_id = ja.technician_id AND te.co_id = ja.co_id AND te.site_id = ja.site_id
    LEFT JOIN vendor v ON v.vendor_id = ja.vendor_id AND v.co_id = ja.co_id
    WHERE ja.co_id = @co_id AND ja.site_id = @site_id AND ja.job_id = @job_id
    ORDER BY ja.creationdate;
END
GO

CREATE PROCEDURE p3_ui_get_user_all
    @co_id varchar(4)
AS
BEGIN
    SELECT user_id, ISNULL(first_name, '') + ' ' + ISNULL(last_name, '') + ' (' + user_id + ')' AS name
    FROM co_user
    WHERE co_id = @co_id
    ORDER BY last_name, first_name;
END
GO

-- Sites of the company; Allowed is 1 where the user holds a site_permission row.
CREATE PROCEDURE p3_ui_get_all_sites_by_user
    @co_id varchar(4),
    @site_id int,
    @user_id varchar(15)
AS
BEGIN
    SELECT s.site_id, s.description,
        CASE WHEN EXISTS (SELECT sp.user_id FROM site_permission sp WHERE sp.co_id = s.co_id AND sp.site_id = s.site_id AND sp.user_id = @user_id)
            THEN 1 ELSE 0 END AS Allowed
    FROM site s
    WHERE s.co_id = @co_id
    ORDER BY s.site_id;
END
GO

CREATE PROCEDURE p3_ui_get_chart_of_accounts_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT account_id, CONVERT(varchar(10), account_code) + ' - ' + ISNULL(description, '') AS name
    FROM account
    WHERE co_id = @co_id
    ORDER BY account_code;
END
GO

CREATE PROCEDURE p3_ui_get_bank_accounts
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT bank_account_id, account_name
    FROM bank_account
    WHERE co_id = @co_id
    ORDER BY account_name;
END
GO

CREATE PROCEDURE p3_ui_get_trans_type_all
    @co_id varchar(4),
    @site_id int
AS
BEGIN
    SELECT trans_type_id, CONVERT(varchar(10), trans_code) + ' - ' + ISNULL(description, '') AS name
    FROM trans_type
    WHERE co_id = @co_id AND site_id = @site_id
    ORDER BY trans_code;
END
GO

-- ============================================================================
-- Fixed rows
-- ============================================================================

-- One row per P3_UI_Module.P3Reports value (and 1079, the unit type listing the menu prints).
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1001, 'Reports\Accrual_Balance_Sheet.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1002, 'Reports\Aged_Receivables.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1003, 'Reports\Amenity_Listing.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1004, 'Reports\Amenity_Listing_By_Property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1005, 'Reports\appliance.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1006, 'Reports\Audit_Users.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1007, 'Reports\Audit_Property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1008, 'Reports\Audit_Reversal.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1009, 'Reports\Audit_Tenants.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1010, 'Reports\Audit_Transaction_Entry.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1011, 'Reports\Audit_Sytems_Trail.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1012, 'Reports\Balance_Due.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1013, 'Reports\Bank_Deposit.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1014, 'Reports\bank_account.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1015, 'Reports\Brand.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1016, 'Reports\Cash_Balance_Sheet.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1017, 'Reports\Cash_Flow_Statement.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1018, 'Reports\Cash_Summary.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1019, 'Reports\Charges_Breakdown.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1020, 'Reports\Charges_Paid.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1021, 'Reports\Chart_of_Accounts.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1022, 'Reports\Delinquencies.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1023, 'Reports\Deposit_Tickets.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1024, 'Reports\Individual_Unit_Profit_Loss.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1025, 'Reports\job_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1026, 'Reports\Journal_Listings.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1027, 'Reports\Lease_Expiration.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1028, 'Reports\Lease_Termination_Reasons.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1029, 'Reports\lease_status.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1030, 'Reports\lease_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1031, 'Reports\line_item.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1032, 'Reports\Monthly_rent_By_Property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1033, 'Reports\Monthly_rent_by_tenant.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1034, 'Reports\Move_In_Move_Out.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1035, 'Reports\notes_by_owner.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1036, 'Reports\notes_by_property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1037, 'Reports\notes_by_tenant.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1038, 'Reports\notes_by_vendor.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1039, 'Reports\owner.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1040, 'Reports\p_manager.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1041, 'Reports\parking_garage_by_assignment.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1042, 'Reports\payment_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1043, 'Reports\priority_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1044, 'Reports\Profit_and_Loss_Accrual.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1045, 'Reports\Property_by_Lease.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1046, 'Reports\Property_Listing.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1047, 'Reports\Property_Status.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1048, 'Reports\property_amenity.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1049, 'Reports\property_owner.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1050, 'Reports\property_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1052, 'Reports\Receivables_Summary.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1053, 'Reports\recurring_charge_by_owner.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1054, 'Reports\recurring_charge_by_property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1055, 'Reports\recurring_charge_by_tenant.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1056, 'Reports\recurring_charge_by_vendor.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1057, 'Reports\referral_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1058, 'Reports\relationship_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1059, 'Reports\Rent_By_Property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1060, 'Reports\Rent_Due_by_Lease.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1061, 'Reports\Rent_Roll.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1062, 'Reports\Rental_Unit_Profit_Loss.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1063, 'Reports\Security_Deposits.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1064, 'Reports\Site.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1065, 'Reports\tenant_statement.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1066, 'Reports\technician.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1067, 'Reports\Tenant_Pet_Listing.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1068, 'Reports\Tenant_Birhtdays.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1069, 'Reports\Tenant_Listing.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1070, 'Reports\tenant_occupant_by_tenant.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1071, 'Reports\Tenant_Receipt.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1072, 'Reports\tenant_status.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1073, 'Reports\tenant_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1074, 'Reports\termination_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1075, 'Reports\trans_status.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1076, 'Reports\trans_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1077, 'Reports\transaction_listings.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1079, 'Reports\unit_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1081, 'Reports\Users.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1082, 'Reports\Vacancy_Report.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1083, 'Reports\Vendor_Listing.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1084, 'Reports\vendor_type.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1085, 'Reports\Work_order_by_property.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1086, 'Reports\Work_Order_by_Status.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1087, 'Reports\Work_order_by_technician.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1088, 'Reports\Work_Order_By_Tenant.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1089, 'Reports\Work_order_by_vendor.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1090, 'Reports\Work_Order_History.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1091, 'Reports\Work_Order_Ticket.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1092, 'Reports\single_tenant_statement.rpt', 0);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1104, 'Reports\Balance_Sheet.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1105, 'Reports\Income_Statement.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1106, 'Reports\Owner_Equity_Statement.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1107, 'Reports\Trial_Balance.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1109, 'Reports\Voucher_Check.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1110, 'Reports\Standard_Check.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1111, 'Reports\Other_Check.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1112, 'Reports\Voucher_Check_MICR.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1113, 'Reports\Standard_Check_MICR.rpt', 1);
INSERT INTO p3_report (report_id, filename, no_site_id) VALUES (1114, 'Reports\Other_Check_MICR.rpt', 1);
GO
