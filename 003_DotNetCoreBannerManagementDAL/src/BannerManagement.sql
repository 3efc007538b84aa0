-- The banner-management schema and its stored procedures, in PostgreSQL's dialect.
CREATE SCHEMA dbo;

CREATE TABLE dbo.dnc_Advertiser (
    "ID" serial PRIMARY KEY,
    "Name" text
);

CREATE TABLE dbo.dnc_Image (
    "ID" serial PRIMARY KEY,
    "ContentType" text,
    "Height" numeric,
    "Image" bytea,
    "Name" text,
    "Width" numeric
);

CREATE TABLE dbo.dnc_Advertisement (
    "ID" serial PRIMARY KEY,
    "Active" boolean,
    "AdvertiserID" integer,
    "AlternateText" text,
    "EndDate" timestamp,
    "ImageID" integer,
    "Name" text,
    "StartDate" timestamp,
    "URL" text
);

CREATE TABLE dbo.dnc_Impression (
    "AdvertisementID" integer,
    "Impression" timestamp
);

CREATE TABLE dbo.dnc_ClickThrough (
    "AdvertisementID" integer,
    "ClickThrough" timestamp
);

CREATE FUNCTION dbo.GetAllFromdnc_Advertisement() RETURNS SETOF dbo.dnc_Advertisement AS $$
    SELECT * FROM dbo.dnc_Advertisement ORDER BY "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Getdnc_AdvertisementByID("iD" integer) RETURNS SETOF dbo.dnc_Advertisement AS $$
    SELECT * FROM dbo.dnc_Advertisement WHERE "ID" = "iD";
$$ LANGUAGE sql;

-- The active advertisement whose dates hold the present moment, the least shown first.
CREATE FUNCTION dbo.GetNextAdvertisement() RETURNS SETOF dbo.dnc_Advertisement AS $$
    SELECT a.* FROM dbo.dnc_Advertisement a
    WHERE a."Active"
      AND (a."StartDate" IS NULL OR a."StartDate" <= LOCALTIMESTAMP)
      AND (a."EndDate" IS NULL OR a."EndDate" >= LOCALTIMESTAMP)
    ORDER BY (SELECT count(*) FROM dbo.dnc_Impression i WHERE i."AdvertisementID" = a."ID"), a."ID"
    LIMIT 1;
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Insertdnc_Advertisement("active" boolean, "imageID" integer, "advertiserID" integer,
    "alternateText" text DEFAULT NULL, "endDate" timestamp DEFAULT NULL, "name" text DEFAULT NULL,
    "startDate" timestamp DEFAULT NULL, "uRL" text DEFAULT NULL, OUT "iD" integer) AS $$
    INSERT INTO dbo.dnc_Advertisement ("Active", "ImageID", "AdvertiserID", "AlternateText", "EndDate", "Name", "StartDate", "URL")
    VALUES ("active", "imageID", "advertiserID", "alternateText", "endDate", "name", "startDate", "uRL")
    RETURNING "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Updatednc_Advertisement("active" boolean, "advertiserID" integer, "iD" integer,
    "alternateText" text DEFAULT NULL, "endDate" timestamp DEFAULT NULL, "name" text DEFAULT NULL,
    "startDate" timestamp DEFAULT NULL, "uRL" text DEFAULT NULL) RETURNS void AS $$
    UPDATE dbo.dnc_Advertisement SET "Active" = "active", "AdvertiserID" = "advertiserID", "AlternateText" = "alternateText",
        "EndDate" = "endDate", "Name" = "name", "StartDate" = "startDate", "URL" = "uRL"
    WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Deletednc_Advertisement("iD" integer) RETURNS void AS $$
    DELETE FROM dbo.dnc_Advertisement WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.GetAllFromdnc_Advertiser() RETURNS SETOF dbo.dnc_Advertiser AS $$
    SELECT * FROM dbo.dnc_Advertiser ORDER BY "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Insertdnc_Advertiser("name" text DEFAULT NULL, OUT "iD" integer) AS $$
    INSERT INTO dbo.dnc_Advertiser ("Name") VALUES ("name") RETURNING "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Updatednc_Advertiser("iD" integer, "name" text DEFAULT NULL) RETURNS void AS $$
    UPDATE dbo.dnc_Advertiser SET "Name" = "name" WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Deletednc_Advertiser("iD" integer) RETURNS void AS $$
    DELETE FROM dbo.dnc_Advertiser WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.GetAllFromdnc_Image() RETURNS SETOF dbo.dnc_Image AS $$
    SELECT * FROM dbo.dnc_Image ORDER BY "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Getdnc_ImageByID("iD" integer) RETURNS SETOF dbo.dnc_Image AS $$
    SELECT * FROM dbo.dnc_Image WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Insertdnc_Image("height" numeric, "image" bytea, "width" numeric,
    "contentType" text DEFAULT NULL, "name" text DEFAULT NULL, OUT "iD" integer) AS $$
    INSERT INTO dbo.dnc_Image ("Height", "Image", "Width", "ContentType", "Name")
    VALUES ("height", "image", "width", "contentType", "name")
    RETURNING "ID";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Updatednc_Image("height" numeric, "iD" integer, "image" bytea, "width" numeric,
    "contentType" text DEFAULT NULL, "name" text DEFAULT NULL) RETURNS void AS $$
    UPDATE dbo.dnc_Image SET "Height" = "height", "Image" = "image", "Width" = "width",
        "ContentType" = "contentType", "Name" = "name"
    WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Deletednc_Image("iD" integer) RETURNS void AS $$
    DELETE FROM dbo.dnc_Image WHERE "ID" = "iD";
$$ LANGUAGE sql;

CREATE FUNCTION dbo.GetAllFromdnc_Impression() RETURNS SETOF dbo.dnc_Impression AS $$
    SELECT * FROM dbo.dnc_Impression;
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Insertdnc_Impression("advertisementID" integer, "impression" timestamp) RETURNS void AS $$
    INSERT INTO dbo.dnc_Impression ("AdvertisementID", "Impression") VALUES ("advertisementID", "impression");
$$ LANGUAGE sql;

CREATE FUNCTION dbo.GetAllFromdnc_ClickThrough() RETURNS SETOF dbo.dnc_ClickThrough AS $$
    SELECT * FROM dbo.dnc_ClickThrough;
$$ LANGUAGE sql;

CREATE FUNCTION dbo.Insertdnc_ClickThrough("advertisementID" integer, "clickThrough" timestamp) RETURNS void AS $$
    INSERT INTO dbo.dnc_ClickThrough ("AdvertisementID", "ClickThrough") VALUES ("advertisementID", "clickThrough");
$$ LANGUAGE sql;
