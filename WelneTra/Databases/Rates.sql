-- WelneTra.Rates.mdb: plans, codes, documents and rates. Built into a SQLite file by
-- Databases.targets. Dates are text yyyy-MM-dd HH:mm:ss; text compares without regard to case.
-- Offered: states CO (zips 80000-81699) and TX (75000-79999), IMOs AHU, CIB, HA and FR, plans 1 and
-- 3 (PPO) and 7 (HSA, to families only). 'XX' in a state column stands for every state. Rate tables hold the
-- deductible value as text ('2500') and the coinsurance code ('80').

-- Lists the rate tables below are generated from; they go with the session.
CREATE TEMP TABLE ages AS
  WITH RECURSIVE a(age) AS (SELECT 18 UNION ALL SELECT age + 1 FROM a WHERE age < 63)
  SELECT 0 AS age UNION ALL SELECT age FROM a UNION ALL SELECT 99;
CREATE TEMP TABLE sexes AS SELECT 'M' AS sex UNION ALL SELECT 'F';
CREATE TEMP TABLE familyTypes AS SELECT 'I' AS familyType UNION ALL SELECT 'F';
CREATE TEMP TABLE categories AS SELECT 'HSA' AS planCategory UNION ALL SELECT 'PPO';
CREATE TEMP TABLE imos AS SELECT 'AHU' AS imo UNION ALL SELECT 'CIB' UNION ALL SELECT 'HA' UNION ALL SELECT 'FR';
CREATE TEMP TABLE states AS SELECT 'CO' AS state UNION ALL SELECT 'TX';

-- Plans and their options

CREATE TABLE rates_plan_types (
  planTypeId INTEGER PRIMARY KEY,
  name TEXT COLLATE NOCASE NOT NULL,
  category TEXT NOT NULL, -- a PlanCategory member name, matched with case
  isActive TINYINT NOT NULL
);
INSERT INTO rates_plan_types VALUES (1, 'HSA Plans', 'HSA', 1), (2, 'PPO Plans', 'PPO', 1);

CREATE TABLE rates_plans (
  planId INTEGER PRIMARY KEY,
  planTypeId INTEGER NOT NULL,
  name TEXT COLLATE NOCASE NOT NULL,
  sort TINYINT NOT NULL UNIQUE,
  isActive TINYINT NOT NULL,
  singleQuote TINYINT NOT NULL,
  familyQuote TINYINT NOT NULL,
  basicQuote TINYINT NOT NULL,
  childQuote TINYINT NOT NULL
);
-- Plan 1 has doctor copays and a pharmacy benefit; plans 3 and 7 have neither. Plan 7 is not
-- offered to a single applicant: its plan type prices one life only in types 5 and 7 (Rates.Factors.vb).
INSERT INTO rates_plans VALUES
  (1, 2, 'PPO Copay', 1, 1, 1, 1, 1, 1),
  (3, 2, 'PPO Saver', 2, 1, 1, 1, 1, 0),
  (7, 1, 'HSA Saver', 3, 1, 0, 1, 1, 0);

CREATE TABLE rates_plan_coinsurance_codes (
  code TEXT COLLATE NOCASE PRIMARY KEY,
  coinsurance TEXT COLLATE NOCASE NOT NULL,
  sort TINYINT NOT NULL UNIQUE
);
INSERT INTO rates_plan_coinsurance_codes VALUES ('100', '100%', 1), ('80', '80%', 2), ('70', '70%', 3);

CREATE TABLE rates_plan_deductible_codes (
  code TEXT COLLATE NOCASE PRIMARY KEY,
  deductible TEXT COLLATE NOCASE NOT NULL,
  sort TINYINT NOT NULL UNIQUE,
  value INTEGER NOT NULL
);
INSERT INTO rates_plan_deductible_codes VALUES
  ('D1', '$1,000', 1, 1000), ('D2', '$2,500', 2, 2500), ('D3', '$5,000', 3, 5000);

CREATE TABLE rates_plan_options (
  planOptionId INTEGER PRIMARY KEY,
  planId INTEGER NOT NULL,
  coinsurance TEXT COLLATE NOCASE NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  oopLimit TEXT COLLATE NOCASE NOT NULL,
  stopLoss TEXT COLLATE NOCASE NOT NULL,
  isActive TINYINT NOT NULL
);
-- The PPO plans take every pairing of their coinsurance and deductible; the HSA plan lists its
-- pairs. Option 7 is withdrawn.
INSERT INTO rates_plan_options VALUES
  (1, 1, '80', 'D1', '$3,000', '$2,000', 1),
  (2, 1, '80', 'D2', '$4,500', '$2,000', 1),
  (3, 1, '80', 'D3', '$7,000', '$2,000', 1),
  (4, 1, '70', 'D1', '$4,000', '$3,000', 1),
  (5, 1, '70', 'D2', '$5,500', '$3,000', 1),
  (6, 1, '70', 'D3', '$8,000', '$3,000', 1),
  (7, 1, '100', 'D1', '$1,000', '$0', 0),
  (8, 3, '80', 'D2', '$4,500', '$2,000', 1),
  (9, 3, '80', 'D3', '$7,000', '$2,000', 1),
  (10, 3, '70', 'D2', '$5,500', '$3,000', 1),
  (11, 3, '70', 'D3', '$8,000', '$3,000', 1),
  (12, 7, '100', 'D2', '$2,500', '$0', 1),
  (13, 7, '80', 'D3', '$7,000', '$2,000', 1);

CREATE TABLE rates_plans_by_state (
  planOptionId INTEGER NOT NULL,
  imo TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  isActive TINYINT NOT NULL,
  PRIMARY KEY (planOptionId, imo, state)
);
-- Every option for every IMO in both states, except plan 3, which is offered in TX only.
INSERT INTO rates_plans_by_state
  SELECT po.planOptionId, imo, state, 1 FROM rates_plan_options po CROSS JOIN imos CROSS JOIN states
  WHERE po.planId <> 3 OR state = 'TX';

CREATE TABLE rates_plan_defaults (
  imo TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  familyType TEXT COLLATE NOCASE NOT NULL,
  planId INTEGER NOT NULL,
  coinsurance TEXT COLLATE NOCASE,
  deductible TEXT COLLATE NOCASE,
  PRIMARY KEY (imo, state, familyType, planId)
);
-- A state's own row comes ahead of the 'XX' row; a family HSA quote in CO has no default
-- coinsurance.
INSERT INTO rates_plan_defaults
  SELECT imo, 'XX', familyType, 1, '80', 'D2' FROM imos CROSS JOIN familyTypes;
INSERT INTO rates_plan_defaults VALUES ('AHU', 'TX', 'I', 3, '70', 'D3'), ('AHU', 'CO', 'F', 7, NULL, 'D3');

-- Document library; the files are in the Documents folder of the install folder.

CREATE TABLE rates_document_library_categories (
  categoryId INTEGER PRIMARY KEY,
  name TEXT COLLATE NOCASE NOT NULL
);
INSERT INTO rates_document_library_categories VALUES (1, 'Brochures'), (2, 'Applications');

CREATE TABLE rates_document_library (
  documentId INTEGER PRIMARY KEY,
  categoryId INTEGER NOT NULL,
  name TEXT COLLATE NOCASE NOT NULL,
  description TEXT COLLATE NOCASE NOT NULL,
  file TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE, -- NULL or '' for every state
  isActive TINYINT NOT NULL,
  includeInProposal TINYINT NOT NULL,
  isApplication TINYINT NOT NULL,
  isBrochure TINYINT NOT NULL
);
INSERT INTO rates_document_library VALUES
  (1, 1, 'HSA Brochure', 'HSA Plan Brochure', 'HSABrochure.pdf', NULL, 1, 1, 0, 1),
  (2, 1, 'PPO Brochure', 'PPO Plan Brochure', 'PPOBrochure.pdf', NULL, 1, 1, 0, 1),
  (3, 2, 'Application', 'Application for Coverage', 'Application.pdf', NULL, 1, 1, 1, 0);

-- No row for a document: it serves every plan type, or every IMO.
CREATE TABLE rates_document_library_planTypes (
  documentId INTEGER NOT NULL,
  planTypeId INTEGER NOT NULL,
  PRIMARY KEY (documentId, planTypeId)
);
INSERT INTO rates_document_library_planTypes VALUES (1, 1), (2, 2);

CREATE TABLE rates_document_library_IMOs (
  documentId INTEGER NOT NULL,
  imo TEXT COLLATE NOCASE NOT NULL,
  PRIMARY KEY (documentId, imo)
);
INSERT INTO rates_document_library_IMOs SELECT 3, imo FROM imos;

CREATE TABLE rates_plans_pdf_info (
  state TEXT COLLATE NOCASE NOT NULL,
  planTypeId INTEGER NOT NULL,
  documentId INTEGER NOT NULL,
  page TINYINT NOT NULL,
  PRIMARY KEY (state, planTypeId)
);
INSERT INTO rates_plans_pdf_info SELECT state, planTypeId, planTypeId, 1 FROM states CROSS JOIN rates_plan_types;

-- Areas and networks. A zip area is offered while its factor is 0 or more.

CREATE TABLE rates_state (
  state TEXT COLLATE NOCASE NOT NULL,
  startZip INTEGER NOT NULL,
  endZip INTEGER NOT NULL,
  effectiveDate DATETIME NOT NULL,
  stateFactor DECIMAL NOT NULL,
  stateFactorHSA DECIMAL NOT NULL,
  HSAPlusMarketingFactor DECIMAL NOT NULL,
  zipFactorA DECIMAL NOT NULL,
  zipFactorB DECIMAL NOT NULL,
  spsDiscountFactor DECIMAL NOT NULL,
  HSAPlusSpsDiscountFactor DECIMAL NOT NULL,
  PRIMARY KEY (startZip, endZip, effectiveDate)
);
INSERT INTO rates_state VALUES
  ('CO', 80000, 80999, '2020-01-01 00:00:00', 1.0, 1.0, 1.0, 1.0, 1.1, 0.9, 0.9),
  ('CO', 81000, 81699, '2020-01-01 00:00:00', 1.0, 1.0, 1.0, 1.2, -1, 0.9, 0.9),
  ('TX', 75000, 79999, '2020-01-01 00:00:00', 1.0, 1.0, 1.0, 1.0, 1.1, 0.9, 0.9),
  ('TX', 75000, 79999, '2030-01-01 00:00:00', 1.1, 1.1, 1.0, 1.0, 1.1, 0.9, 0.9);

CREATE TABLE rates_networks (
  network TEXT COLLATE NOCASE PRIMARY KEY,
  description TEXT COLLATE NOCASE NOT NULL,
  href TEXT COLLATE NOCASE NOT NULL,
  code TEXT COLLATE NOCASE NOT NULL,
  sort TINYINT NOT NULL
);
INSERT INTO rates_networks VALUES
  ('SUMMIT', 'Summit PPO Network', 'https://example.org/summit', 'S', 1),
  ('PRAIRIE', 'Prairie PPO Network', 'https://example.org/prairie', 'P', 2);

CREATE TABLE rates_networks_by_state (
  state TEXT COLLATE NOCASE NOT NULL,
  network TEXT COLLATE NOCASE NOT NULL,
  area TEXT NOT NULL, -- the rates_state column of the network's area
  PRIMARY KEY (state, network)
);
INSERT INTO rates_networks_by_state
  SELECT state, 'SUMMIT', 'zipFactorA' FROM states UNION ALL SELECT state, 'PRAIRIE', 'zipFactorB' FROM states;

-- Rates

CREATE TABLE rates_trend (
  effectiveDate DATETIME PRIMARY KEY,
  factor DECIMAL NOT NULL
);
-- Every 1st and 15th from 2020 to 2040.
INSERT INTO rates_trend
  WITH RECURSIVE months(d) AS (SELECT '2020-01-01' UNION ALL SELECT date(d, '+1 month') FROM months WHERE d < '2040-12-01')
  SELECT d || ' 00:00:00', 1.0 FROM months UNION ALL SELECT substr(d, 1, 8) || '15 00:00:00', 1.0 FROM months;

CREATE TABLE rates_base (
  planCategory TEXT COLLATE NOCASE NOT NULL,
  familyType TEXT COLLATE NOCASE NOT NULL,
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (planCategory, familyType, age, sex, state, deductible)
);
-- 100 + 2 x age (a child alone 70, a dependant 60), + 10 female, + 5 family, + 40 at $1,000 and
-- + 20 at $2,500, - 30 for HSA.
INSERT INTO rates_base
  SELECT planCategory, familyType, age, sex, 'XX', value,
    CASE age WHEN 0 THEN 70 WHEN 99 THEN 60 ELSE 100 + 2 * age END
    + CASE sex WHEN 'F' THEN 10 ELSE 0 END + CASE familyType WHEN 'F' THEN 5 ELSE 0 END
    + CASE value WHEN 1000 THEN 40 WHEN 2500 THEN 20 ELSE 0 END - CASE planCategory WHEN 'HSA' THEN 30 ELSE 0 END
  FROM categories CROSS JOIN familyTypes CROSS JOIN ages CROSS JOIN sexes CROSS JOIN rates_plan_deductible_codes;

CREATE TABLE rates_coinsurance (
  effectiveDate DATETIME NOT NULL,
  planCategory TEXT COLLATE NOCASE NOT NULL,
  familyType TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  coinsurance TEXT COLLATE NOCASE NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  factor DECIMAL NOT NULL,
  PRIMARY KEY (effectiveDate, planCategory, familyType, state, coinsurance, deductible)
);
INSERT INTO rates_coinsurance
  SELECT '2020-01-01 00:00:00', planCategory, familyType, 'XX', pcc.code, pdc.value,
    CASE pcc.code WHEN '100' THEN 1.2 WHEN '80' THEN 1.0 ELSE 0.9 END
  FROM categories CROSS JOIN familyTypes CROSS JOIN rates_plan_coinsurance_codes pcc CROSS JOIN rates_plan_deductible_codes pdc;

CREATE TABLE rates_coveredLives (
  planCategory TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  lives TINYINT NOT NULL,
  factor DECIMAL NOT NULL,
  PRIMARY KEY (planCategory, state, deductible, lives)
);
-- 1.00 for two lives, 0.05 less for each further one.
INSERT INTO rates_coveredLives
  WITH RECURSIVE l(lives) AS (SELECT 2 UNION ALL SELECT lives + 1 FROM l WHERE lives < 10)
  SELECT 'HSA', 'XX', value, lives, round(1.0 - 0.05 * (lives - 2), 2) FROM rates_plan_deductible_codes CROSS JOIN l;

CREATE TABLE rates_guarantee (
  familyType TEXT COLLATE NOCASE NOT NULL,
  months TINYINT NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  factor DECIMAL NOT NULL,
  PRIMARY KEY (familyType, months, deductible)
);
INSERT INTO rates_guarantee
  SELECT familyType, months, value, CASE months WHEN 12 THEN 1.0 ELSE 1.05 END
  FROM familyTypes CROSS JOIN (SELECT 12 AS months UNION ALL SELECT 24) CROSS JOIN rates_plan_deductible_codes;

CREATE TABLE rates_tobacco (
  planCategory TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  age TINYINT NOT NULL,
  factor DECIMAL NOT NULL,
  PRIMARY KEY (planCategory, state, age)
);
INSERT INTO rates_tobacco SELECT planCategory, 'XX', age, 1.2 FROM categories CROSS JOIN ages;

CREATE TABLE rates_drCopay (
  state TEXT COLLATE NOCASE NOT NULL,
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  visits TINYINT NOT NULL, -- 4, or 0 for unlimited
  coinsurance TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (state, age, sex, visits, coinsurance)
);
INSERT INTO rates_drCopay
  SELECT 'XX', age, sex, visits, code, CASE visits WHEN 4 THEN 10 ELSE 15 END
  FROM ages CROSS JOIN sexes CROSS JOIN (SELECT 4 AS visits UNION ALL SELECT 0) CROSS JOIN rates_plan_coinsurance_codes;

CREATE TABLE rates_rxBenefit (
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  planId INTEGER NOT NULL,
  rxBenefit TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (age, sex, planId, rxBenefit)
);
INSERT INTO rates_rxBenefit
  SELECT age, sex, 1, rx, CASE rx WHEN 'CPY' THEN 20 ELSE 12 END
  FROM ages CROSS JOIN sexes CROSS JOIN (SELECT 'CPY' AS rx UNION ALL SELECT 'COI');

CREATE TABLE rates_lifetimeMaximum (
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  ltmax TINYINT NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (age, sex, ltmax)
);
INSERT INTO rates_lifetimeMaximum
  SELECT age, sex, ltmax, CASE ltmax WHEN 2 THEN 0 WHEN 5 THEN 3 ELSE 6 END
  FROM ages CROSS JOIN sexes CROSS JOIN (SELECT 2 AS ltmax UNION ALL SELECT 5 UNION ALL SELECT 8);

CREATE TABLE rates_lifeInsurance (
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (age, sex)
);
INSERT INTO rates_lifeInsurance SELECT age, sex, 10 FROM ages CROSS JOIN sexes;

CREATE TABLE rates_supplementalAccident (
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  deductible TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (age, sex, deductible)
);
INSERT INTO rates_supplementalAccident
  SELECT age, sex, deductible, CASE deductible WHEN '500' THEN 8 ELSE 6 END
  FROM ages CROSS JOIN sexes CROSS JOIN (SELECT '500' AS deductible UNION ALL SELECT '1000');

CREATE TABLE rates_state_CO_HHC (
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (age, sex)
);
INSERT INTO rates_state_CO_HHC SELECT age, sex, 4 FROM ages CROSS JOIN sexes;

CREATE TABLE rates_state_MS_ALL (
  benefit TEXT COLLATE NOCASE NOT NULL,
  age TINYINT NOT NULL,
  sex TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (benefit, age, sex)
);
INSERT INTO rates_state_MS_ALL
  SELECT benefit, age, sex, 2 FROM ages CROSS JOIN sexes
  CROSS JOIN (SELECT 'DSM' AS benefit UNION ALL SELECT 'MAM' UNION ALL SELECT 'MIL' UNION ALL SELECT 'DAN' UNION ALL SELECT 'CIM');

CREATE TABLE rates_application_fee (
  imo TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (imo, state)
);
INSERT INTO rates_application_fee SELECT imo, 'XX', 25 FROM imos;

CREATE TABLE rates_association_fee (
  effectiveDate DATETIME NOT NULL,
  imo TEXT COLLATE NOCASE NOT NULL,
  familyType TEXT COLLATE NOCASE NOT NULL,
  state TEXT COLLATE NOCASE NOT NULL,
  premium CURRENCY NOT NULL,
  PRIMARY KEY (effectiveDate, imo, familyType, state)
);
INSERT INTO rates_association_fee
  SELECT '2020-01-01 00:00:00', imo, familyType, 'XX', CASE familyType WHEN 'I' THEN 10 ELSE 20 END
  FROM imos CROSS JOIN familyTypes;
