-- The Future Appointments page's tables, on PostgreSQL.

-- This installation's own hospital.
CREATE TABLE Hospital (
    HO_Code varchar(10) PRIMARY KEY,
    HO_Name varchar(100) NOT NULL
);

-- The group's hospitals.
CREATE TABLE MultiHospital (
    MH_Code varchar(10) PRIMARY KEY,
    MH_Name varchar(100) NOT NULL,
    Active char(1) NOT NULL DEFAULT 'Y'
);

-- Portal settings per hospital.
CREATE TABLE PortalSettings (
    PSC_HoCode varchar(10) PRIMARY KEY REFERENCES MultiHospital,
    PSC_DISTRIBUTED char(1) NOT NULL DEFAULT 'N'
);

-- Hospital settings: one row.
CREATE TABLE HospitalSettings (
    HS_WebImagePath varchar(200) NOT NULL DEFAULT '/img',
    HS_AppointmentMode varchar(5) NOT NULL DEFAULT 'SLOT' CHECK (HS_AppointmentMode IN ('SLOT', 'TOKEN'))
);

CREATE TABLE Patient (
    PT_NO varchar(20) PRIMARY KEY,
    PT_Name varchar(100) NOT NULL,
    PT_Photo varchar(200)
);

CREATE TABLE PortalUser (
    PUN_Code serial PRIMARY KEY,
    PUN_UserName varchar(50) NOT NULL UNIQUE,
    PUN_Password varchar(50) NOT NULL,
    PUN_DisplayName varchar(100) NOT NULL,
    PUN_PatientNo varchar(20) REFERENCES Patient,
    PUN_Balance numeric(12, 2) NOT NULL DEFAULT 0
);

-- The patients a portal user may act for.
CREATE TABLE PortalUserPatient (
    PPN_PunCode integer NOT NULL REFERENCES PortalUser,
    PPN_PtNo varchar(20) NOT NULL REFERENCES Patient,
    PPN_ACTIVE smallint NOT NULL DEFAULT 1,
    PRIMARY KEY (PPN_PunCode, PPN_PtNo)
);

CREATE TABLE Doctor (
    DO_Code integer PRIMARY KEY,
    DO_Name varchar(100) NOT NULL,
    DO_Speciality varchar(100) NOT NULL DEFAULT '',
    Active char(1) NOT NULL DEFAULT 'Y'
);

-- The hospitals each doctor works at.
CREATE TABLE DoctorHospital (
    DH_DoCode integer NOT NULL REFERENCES Doctor,
    DH_MhCode varchar(10) NOT NULL REFERENCES MultiHospital,
    PRIMARY KEY (DH_DoCode, DH_MhCode)
);

CREATE TABLE DoctorSession (
    DS_Code varchar(10) PRIMARY KEY,
    DS_Name varchar(50) NOT NULL
);

CREATE TABLE AppointmentBooking (
    ApBk_SLNO varchar(20) NOT NULL,
    ApBk_LocalHospitalCode varchar(10) NOT NULL REFERENCES MultiHospital,
    ApBk_PtNo varchar(20) NOT NULL REFERENCES Patient,
    ApBk_PtName varchar(100) NOT NULL,
    ApBk_DoctorCode integer NOT NULL REFERENCES Doctor,
    ApBk_SessionCode varchar(10) REFERENCES DoctorSession,
    ApBk_AppDate date NOT NULL,
    ApBk_AppFrom time,
    ApBk_AppToken integer,
    ApBk_Visited char(1) NOT NULL DEFAULT 'N',
    ApBk_RegSlNo varchar(20),
    ApBk_AppCancel char(1) NOT NULL DEFAULT 'N',
    ApBk_AppCancelRemark varchar(200),
    ApBk_AppCancelUser varchar(50),
    PRIMARY KEY (ApBk_SLNO, ApBk_LocalHospitalCode)
);

-- The hospital settings are one row: this is it.
INSERT INTO HospitalSettings DEFAULT VALUES;
