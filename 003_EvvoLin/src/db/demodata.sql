-- demodata.ge7: a small sample family (run after family.sql). Three generations:
--   John Miller (1870-1941) x Mary Baker (1874-1950), married 1895 in Boston
--   their children Robert (1897-1968) and Alice (1899-1985); Robert's children Thomas (1925-2001) and Helen (1928).
-- Event catalogue ids (winconfig.ge7 tbl_Events): 1 BIRT, 3 DEAT, 42 MARR.

INSERT INTO tbl_Places (PlaceID, PlaceName, SubmitterText, SubmitterTextTemp) VALUES
 (1, 'Boston, Massachusetts, USA', '', ''), (2, 'Salem, Massachusetts, USA', '', ''), (3, 'Springfield, Illinois, USA', '', '');

INSERT INTO tbl_IndividualRecords (IndividualRecordID, IndividualRecordIDRef, Sex, Alive, isConnected, REFN, Filename, [Timestamp],
    BIRTID, BIRTDATE, BIRTADDR, DEATID, DEATDATE, DEATADDR, AddressID, Age) VALUES
 (1, '', 'Male', 0, 1, '', '', '', 1, '12 MAR 1870', 'Boston, Massachusetts, USA', 2, '03 NOV 1941', 'Boston, Massachusetts, USA', 1, 71),
 (2, '', 'Female', 0, 1, '', '', '', 3, '21 JUN 1874', 'Salem, Massachusetts, USA', 4, '17 JAN 1950', 'Boston, Massachusetts, USA', 1, 76),
 (3, '', 'Male', 0, 1, '', '', '', 5, '02 FEB 1897', 'Boston, Massachusetts, USA', 6, '30 AUG 1968', 'Springfield, Illinois, USA', 3, 71),
 (4, '', 'Female', 0, 1, '', '', '', 7, '14 SEP 1899', 'Boston, Massachusetts, USA', 8, '09 APR 1985', 'Salem, Massachusetts, USA', 2, 86),
 (5, '', 'Male', 0, 1, '', '', '', 9, '05 MAY 1925', 'Springfield, Illinois, USA', 10, '22 DEC 2001', 'Springfield, Illinois, USA', 3, 76),
 (6, '', 'Female', 1, 1, '', '', '', 11, '18 OCT 1928', 'Springfield, Illinois, USA', 0, '', '', 3, NULL);

INSERT INTO tbl_PersonalName (IndividualRecordID, IndividualRecordIDRef, Fullname, NamePrefix, GivenName, GivenNamePrefix, Nickname,
    SurnamePrefix, Surname, NameSuffix, isDefault) VALUES
 (1, '', 'John /Miller/', '', 'John', '', '', '', 'Miller', '', 1),
 (2, '', 'Mary /Baker/', '', 'Mary', '', '', '', 'Baker', '', 1),
 (3, '', 'Robert /Miller/', '', 'Robert', '', '', '', 'Miller', '', 1),
 (4, '', 'Alice /Miller/', '', 'Alice', '', '', '', 'Miller', '', 1),
 (5, '', 'Thomas /Miller/', '', 'Thomas', '', '', '', 'Miller', '', 1),
 (6, '', 'Helen /Miller/', '', 'Helen', '', '', '', 'Miller', '', 1);

INSERT INTO tbl_EventDetails (EventDetailID, EventDetailIDRef, EventType, EventDetailDesc, EventDate, DateFormat, CauseOfEvent, PlaceID, EventID) VALUES
 (1, '', 'Birth', '', '12 MAR 1870', 'dd MMM yyyy', '', 1, 1), (2, '', 'Death', '', '03 NOV 1941', 'dd MMM yyyy', '', 1, 3),
 (3, '', 'Birth', '', '21 JUN 1874', 'dd MMM yyyy', '', 2, 1), (4, '', 'Death', '', '17 JAN 1950', 'dd MMM yyyy', '', 1, 3),
 (5, '', 'Birth', '', '02 FEB 1897', 'dd MMM yyyy', '', 1, 1), (6, '', 'Death', '', '30 AUG 1968', 'dd MMM yyyy', '', 3, 3),
 (7, '', 'Birth', '', '14 SEP 1899', 'dd MMM yyyy', '', 1, 1), (8, '', 'Death', '', '09 APR 1985', 'dd MMM yyyy', '', 2, 3),
 (9, '', 'Birth', '', '05 MAY 1925', 'dd MMM yyyy', '', 3, 1), (10, '', 'Death', '', '22 DEC 2001', 'dd MMM yyyy', '', 3, 3),
 (11, '', 'Birth', '', '18 OCT 1928', 'dd MMM yyyy', '', 3, 1),
 (12, '', 'Marriage', '', '08 JUN 1895', 'dd MMM yyyy', '', 1, 42);

INSERT INTO tbl_IndividualEvents (EventDescription, IndividualRecordID, ChildToFamilyLinkID, EventDetailID) VALUES
 ('BIRT', 1, 0, 1), ('DEAT', 1, 0, 2), ('BIRT', 2, 0, 3), ('DEAT', 2, 0, 4), ('BIRT', 3, 1, 5), ('DEAT', 3, 0, 6),
 ('BIRT', 4, 2, 7), ('DEAT', 4, 0, 8), ('BIRT', 5, 3, 9), ('DEAT', 5, 0, 10), ('BIRT', 6, 4, 11);

-- Families: John and Mary (married), Robert (his wife not recorded) with Thomas and Helen.
INSERT INTO tbl_FamilyRecords (FamilyRecordID, FamilyRecordIDRef, HUSBID, WIFEID, MARRID, MARRDATE, MARRADDR) VALUES
 (1, '', 1, 2, 12, '08 JUN 1895', 'Boston, Massachusetts, USA'),
 (2, '', 3, 0, 0, '', '');
INSERT INTO tbl_FamilyEvents (EventDescription, FamilyRecordID, EventDetailID) VALUES ('MARR', 1, 12);
INSERT INTO tbl_SpouseToFamilyLink (IndividualRecordID, FamilyRecordID, FamilyRecordIDRef, Description, [LineNo]) VALUES
 (1, 1, '', 'HUSB', 1), (2, 1, '', 'WIFE', 1), (3, 2, '', 'HUSB', 1);
INSERT INTO tbl_ChildToFamilyLink (ChildToFamilyLinkID, IndividualRecordID, FamilyRecordID, FamilyRecordIDRef, LinkageType, [LineNo], isFamilyDefault) VALUES
 (1, 3, 1, '', 'Birth', 1, 1), (2, 4, 1, '', 'Birth', 2, 1), (3, 5, 2, '', 'Birth', 1, 1), (4, 6, 2, '', 'Birth', 2, 1);

-- A note on John and a source (a parish register) cited for him.
INSERT INTO tbl_Notes (SubmitterText, SubmitterTextTemp, PrivateText, PrivateTextTemp, ImportLogs, OwnerID, OwnerType, OwnerIDRef) VALUES
 ('{\rtf1\ansi John worked as a carpenter in Boston.\par}', 'John worked as a carpenter in Boston.', '', '', '', 1, 'IndRec', '');
INSERT INTO tbl_SourceRecords (SourceRecordID, SourceRecordIDRef, DataEvent, DataEventDate, DataEventPlace, DataAgency, SourceOriginator,
    [Title], [Abbr], PublicationFacts, [Text], Category, [Timestamp]) VALUES
 (1, '', 'BIRT', '1870', 'Boston, Massachusetts, USA', 'Trinity Church', 'Trinity Church, Boston', 'Boston parish register 1860-1880',
  'Parish register', '', '', 2, '');
INSERT INTO tbl_SourceCitation (SourceCitationIDRef, SourceRecordID, Page, EventType, EventRole, DataDate, DateFormat, DataText, Quay,
    OwnerID, OwnerType, OwnerIDRef) VALUES
 ('', 1, 'p. 112', 'BIRT', '', '12 MAR 1870', 'dd MMM yyyy', 'John, son of William Miller', 3, 1, 'IndRec', 0);
