-- WelneTra.Quotes.mdb: the saved quotes, at database version 4.1.3. Built into a SQLite file by
-- Databases.targets. Dates are text yyyy-MM-dd HH:mm:ss; text compares without regard to case.

CREATE TABLE version (
  major TEXT COLLATE NOCASE NOT NULL,
  minor TEXT COLLATE NOCASE NOT NULL,
  hotfix TEXT COLLATE NOCASE NOT NULL,
  revisedDate DATETIME
);
INSERT INTO version VALUES ('4', '1', '3', '2026-01-01 00:00:00');

CREATE TABLE benefit_codes (
  benefit_code TEXT COLLATE NOCASE PRIMARY KEY,
  benefit TEXT COLLATE NOCASE NOT NULL
);
INSERT INTO benefit_codes VALUES
  ('lifeInsurance', 'Life Insurance'),
  ('maternity', 'Maternity'),
  ('supplementalAccident', 'Supplemental Accident'),
  ('state_CO_HHC', 'Home Health Care & Hospice Care'),
  ('state_GA_BMM', 'Bone Mass Measurement Testing Rider'),
  ('state_GA_BMT', 'Bone Marrow Transplant Rider'),
  ('state_GA_HHT', 'Human Heart Transplant Rider'),
  ('state_GA_MDB', 'Mental Disorder Benefit Rider'),
  ('state_GA_MOB', 'Morbid Obesity Benefit Rider'),
  ('state_MS_DSM', 'Diabetes Treatment'),
  ('state_MS_MAM', 'Mammography Screening'),
  ('state_MS_MIL', 'Mental Illness'),
  ('state_MS_DAN', 'Dental Anesthesia'),
  ('state_MS_CIM', 'Childhood Immunizations'),
  ('state_TX_SMB', 'State Mandated Benefits');

CREATE TABLE benefit_options (
  benefit_code TEXT COLLATE NOCASE NOT NULL,
  benefit_value TEXT COLLATE NOCASE NOT NULL,
  description TEXT COLLATE NOCASE NOT NULL,
  PRIMARY KEY (benefit_code, benefit_value)
);
INSERT INTO benefit_options VALUES
  ('lifeInsurance', 'N', 'None'), ('lifeInsurance', 'P', 'Primary'), ('lifeInsurance', 'F', 'Family'),
  ('supplementalAccident', 'N', 'None'), ('supplementalAccident', '1', '$500'), ('supplementalAccident', '2', '$1,000');
-- Every other benefit is a rider chosen or not.
INSERT INTO benefit_options
  SELECT benefit_code, v.value, v.description FROM benefit_codes
  CROSS JOIN (SELECT 'N' AS value, 'Not Selected' AS description UNION ALL SELECT 'Y', 'Selected') AS v
  WHERE benefit_code NOT IN ('lifeInsurance', 'supplementalAccident');

CREATE TABLE quote (
  quoteId INTEGER PRIMARY KEY AUTOINCREMENT,
  calculatorVersion TEXT COLLATE NOCASE,
  revisedDate DATETIME,
  association TEXT(5) COLLATE NOCASE NOT NULL,
  coinsurance TEXT COLLATE NOCASE,
  deductible TEXT COLLATE NOCASE,
  drCopay TEXT COLLATE NOCASE,
  effectiveDate DATETIME,
  lifetimeMaximum TINYINT,
  planId INTEGER,
  ppoNetwork TEXT COLLATE NOCASE,
  rateGuarantee TINYINT,
  rxBenefit TEXT COLLATE NOCASE,
  state TEXT COLLATE NOCASE,
  zip INTEGER,
  appAge TINYINT,
  appDob DATETIME,
  appRateUp TINYINT,
  appSex TEXT COLLATE NOCASE,
  appTob TEXT COLLATE NOCASE,
  appType TEXT COLLATE NOCASE,
  spsAge TINYINT,
  spsDob DATETIME,
  spsRateUp TINYINT,
  spsSex TEXT COLLATE NOCASE,
  spsTob TEXT COLLATE NOCASE,
  spsType TEXT COLLATE NOCASE,
  childQuote TINYINT,
  depCnt TINYINT,
  depRateUp TINYINT,
  depSex TEXT COLLATE NOCASE,
  depTob TEXT COLLATE NOCASE,
  depRateUp1 TINYINT NOT NULL,
  depRateUp2 TINYINT NOT NULL,
  depRateUp3 TINYINT NOT NULL,
  depRateUp4 TINYINT NOT NULL,
  depRateUp5 TINYINT NOT NULL,
  depRateUp6 TINYINT NOT NULL,
  depRateUp7 TINYINT NOT NULL,
  depRateUp8 TINYINT NOT NULL,
  depRateUp9 TINYINT NOT NULL,
  depRateUp10 TINYINT NOT NULL,
  ci_salutation TEXT COLLATE NOCASE,
  ci_firstName TEXT COLLATE NOCASE,
  ci_middleInitial TEXT COLLATE NOCASE NOT NULL,
  ci_lastName TEXT COLLATE NOCASE,
  ci_address1 TEXT COLLATE NOCASE,
  ci_address2 TEXT COLLATE NOCASE,
  ci_city TEXT COLLATE NOCASE,
  ci_phone_a TEXT COLLATE NOCASE,
  ci_phone_b TEXT COLLATE NOCASE,
  ci_phone_c TEXT COLLATE NOCASE,
  ci_email TEXT COLLATE NOCASE,
  proposalCover TINYINT,
  proposalQuote TINYINT,
  proposalMemoFile TEXT COLLATE NOCASE,
  proposalMemoText TEXT COLLATE NOCASE,
  pdfFile BLOB NOT NULL,
  pdfPath TEXT COLLATE NOCASE,
  pdfSize DOUBLE
);

CREATE TABLE quote_options (
  quoteId INTEGER NOT NULL,
  benefit TEXT COLLATE NOCASE NOT NULL,
  benefit_value TEXT COLLATE NOCASE NOT NULL
);
CREATE INDEX quote_options_quoteId ON quote_options (quoteId);

-- documentId names a rates_document_library row; it is bound as a number and read as text.
CREATE TABLE quote_proposal_forms (
  quoteId INTEGER NOT NULL,
  documentId TEXT COLLATE NOCASE NOT NULL
);
CREATE INDEX quote_proposal_forms_quoteId ON quote_proposal_forms (quoteId);
