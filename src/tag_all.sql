-- The tag_all table that TagFinderInHand reads from TagAll.db3 beside its exe.
-- EncounterDate is yyyy-MM-dd text; ZoneNumber may hold a number or NULL.
CREATE TABLE tag_all (
  TurtleNumber TEXT NOT NULL DEFAULT '',
  TurtleNumberCount INTEGER NOT NULL DEFAULT 1,
  EncounterDate TEXT NOT NULL DEFAULT '',
  EncounterDateTime TEXT NOT NULL DEFAULT '',
  RFF TEXT NOT NULL DEFAULT '',
  LFF TEXT NOT NULL DEFAULT '',
  PIT TEXT NOT NULL DEFAULT '',
  Species TEXT NOT NULL DEFAULT '',
  Nest TEXT NOT NULL DEFAULT '',
  Verified TEXT NOT NULL DEFAULT '',
  Beach TEXT NOT NULL DEFAULT '',
  ZoneNumber INTEGER,
  LatitudeDD TEXT NOT NULL DEFAULT '',
  LongitudeDD TEXT NOT NULL DEFAULT '',
  AdditionalRemarks TEXT NOT NULL DEFAULT ''
);
