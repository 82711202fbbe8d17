-- Schema of the blocked patient-ID ranges that the release screen lists and releases.
CREATE TABLE IF NOT EXISTS OUTLET (
    OU_CODE  varchar(10)  PRIMARY KEY,
    OUC_DESC varchar(100) NOT NULL
);

CREATE TABLE IF NOT EXISTS MRD_BLOCK_PATIENT (
    BPC_BLNO     varchar(20) NOT NULL,
    BPC_OUCODE   varchar(10) NOT NULL REFERENCES OUTLET (OU_CODE),
    BPD_DATE     date        NOT NULL,
    BPC_FROM     varchar(20) NOT NULL,
    BPC_TO       varchar(20) NOT NULL,
    BPC_RELEASED boolean     NOT NULL DEFAULT FALSE,
    PRIMARY KEY (BPC_BLNO, BPC_OUCODE)
);
