-- Tables read by AccountDBEntities and DAAssistantEntities (PostgreSQL).
CREATE TABLE "Accounts" (
    "AccountId" integer PRIMARY KEY,
    "CompanyName" varchar(255) NOT NULL
);

-- AccountStatusId values match RenbeVio.Accounting.Objects.ServiceStatus.
CREATE TABLE "AccountServiceStatus" (
    "AccountStatusId" integer PRIMARY KEY,
    "Description" varchar(50) NOT NULL
);
INSERT INTO "AccountServiceStatus" VALUES (0, 'Active'), (1, 'Disabled');

CREATE TABLE "AccountServices" (
    "AccountServiceId" integer PRIMARY KEY,
    "AccountId" integer NOT NULL REFERENCES "Accounts",
    "AccountStatusId" integer NOT NULL REFERENCES "AccountServiceStatus"
);

CREATE TABLE "DAAUser" (
    "User_id" integer PRIMARY KEY,
    "Company" varchar(255)
);
