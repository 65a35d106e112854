-- The housekeeping tables, as the page's data layer reads and writes them (PostgreSQL).
CREATE TABLE HR_EMPLOYEE (
    EM_CODE   varchar(20) PRIMARY KEY,
    EMC_NAME  varchar(100) NOT NULL,
    EMC_DEPT  varchar(10) NOT NULL           -- 'HK' for housekeeping staff
);
CREATE TABLE HK_SHIFT (
    SH_CODE   varchar(20) PRIMARY KEY,
    SHC_NAME  varchar(100) NOT NULL
);
CREATE TABLE HK_LOCATION (
    HL_CODE      bigint PRIMARY KEY,
    HLC_LOCATION varchar(100) NOT NULL,
    HLC_STATUS   char(1) NOT NULL DEFAULT 'Y' -- 'Y' active
);
CREATE TABLE HK_BED (
    BD_CODE   varchar(20) PRIMARY KEY,
    BDC_NO    varchar(50) NOT NULL,
    NS_CODE   varchar(20) NOT NULL            -- nursing station
);
CREATE TABLE HK_PARAMETER (
    MH_CODE           varchar(20) PRIMARY KEY, -- hospital
    HKC_DEFAULTOUTLET varchar(20)
);
CREATE TABLE HK_OUTLET (
    OU_CODE   varchar(20) NOT NULL,
    OUC_DESC  varchar(100) NOT NULL,
    OUC_TYPE  varchar(10) NOT NULL,
    MH_CODE   varchar(20) NOT NULL,
    PRIMARY KEY (OU_CODE, MH_CODE)
);
CREATE TABLE HK_DUTYPLANMAST (
    DP_SLNO      bigserial PRIMARY KEY,
    DPD_FDATE    date NOT NULL,
    DPD_TDATE    date NOT NULL,
    DPC_REMARKS  varchar(200),
    SH_TYPE      char(1),                     -- 'M' monthly, 'W' weekly, 'D' daily
    DPC_USER     varchar(20),
    DPD_EDITDATE timestamp,
    DPC_CANCEL   char(1) NOT NULL DEFAULT 'N'
);
CREATE TABLE HK_DUTYPLANDETL (
    DP_SLNO     bigint NOT NULL REFERENCES HK_DUTYPLANMAST,
    DPD_SDATE   date NOT NULL,
    SH_CODE     varchar(20) NOT NULL,
    EM_CODE     varchar(20) NOT NULL,
    DPC_WEEKOFF varchar(20),
    HL_CODE     bigint,                       -- a location, or
    BD_CODE     varchar(20),                  -- a room (bed) with its nursing station
    NS_CODE     varchar(20),
    BUILD_CODE  varchar(20),
    FLOOR_CODE  varchar(20)
);
CREATE TABLE HK_CLEANREQUEST (
    CR_SLNO         bigserial PRIMARY KEY,
    MH_CODE         varchar(20) NOT NULL,
    HL_CODE         bigint,                   -- a location, or
    BD_CODE         varchar(20),              -- a room (bed)
    CRD_REQDATE     timestamp NOT NULL DEFAULT now(),
    CRC_STATUS      char(1) NOT NULL DEFAULT 'O', -- 'O' open
    EM_CODE         varchar(20),
    CRD_CLEANEDDATE timestamp,
    CRC_REMARKS     varchar(100)
);
