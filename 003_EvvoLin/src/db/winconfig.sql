-- winconfig.ge7: the tables shared by all families (settings, event catalogue, backups, report options).
-- Every family file links them (MSysLinks, written by BusinessRules.NewFamily). Types as in family.sql.

CREATE TABLE tbl_Events (
    EventID INTEGER PRIMARY KEY AUTOINCREMENT,
    [Description] TEXT COLLATE NOCASE,
    Tag TEXT COLLATE NOCASE,
    isFamily YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    isIndividual YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    isAttribute YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Symbol TEXT COLLATE NOCASE DEFAULT '',
    ReportSel YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    Del YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
CREATE TABLE tbl_DateFormat (
    id INTEGER PRIMARY KEY AUTOINCREMENT,
    datesample TEXT COLLATE NOCASE,
    dateformat TEXT COLLATE NOCASE
);
CREATE TABLE tbl_Backup (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Family TEXT COLLATE NOCASE,
    isDatabase YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    isFiles YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    isPictures YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    isSounds YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    DefaultDirectory TEXT COLLATE NOCASE,
    [DateTime] DATETIME
);
CREATE TABLE tbl_Report (
    ID INTEGER PRIMARY KEY AUTOINCREMENT
);
CREATE TABLE tbl_ReportType (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Category TEXT COLLATE NOCASE,
    ReportDescription TEXT COLLATE NOCASE,
    Tag TEXT COLLATE NOCASE,
    ReportSel YESNO NOT NULL ON CONFLICT REPLACE DEFAULT 0
);
CREATE TABLE tmpPersonalData (
    IndividualID INT DEFAULT 0,
    Givenname TEXT COLLATE NOCASE,
    Surname TEXT COLLATE NOCASE,
    Sex TEXT COLLATE NOCASE,
    Age TEXT COLLATE NOCASE,
    LevelID INT DEFAULT 0,
    DescID INT DEFAULT 0,
    _Age TEXT COLLATE NOCASE
);

-- Event catalogue: one row per GEDCOM tag (the first row of a tag is the one import looks up).
INSERT INTO tbl_Events (Description, Tag, isIndividual, Symbol, ReportSel) VALUES
 ('Birth', 'BIRT', 1, '*', 1), ('Christening', 'CHR', 1, '~', 1), ('Death', 'DEAT', 1, '+', 1), ('Burial', 'BURI', 1, '[]', 1),
 ('Cremation', 'CREM', 1, '', 0), ('Adoption', 'ADOP', 1, '', 0), ('Baptism', 'BAPM', 1, '', 0), ('Bar Mitzvah', 'BARM', 1, '', 0),
 ('Bas Mitzvah', 'BASM', 1, '', 0), ('Blessing', 'BLES', 1, '', 0), ('Adult christening', 'CHRA', 1, '', 0),
 ('Confirmation', 'CONF', 1, '', 0), ('First communion', 'FCOM', 1, '', 0), ('Ordination', 'ORDN', 1, '', 0),
 ('Naturalization', 'NATU', 1, '', 0), ('Emigration', 'EMIG', 1, '', 0), ('Immigration', 'IMMI', 1, '', 0),
 ('Census', 'CENS', 1, '', 0), ('Probate', 'PROB', 1, '', 0), ('Will', 'WILL', 1, '', 0), ('Graduation', 'GRAD', 1, '', 0),
 ('Retirement', 'RETI', 1, '', 0), ('Event', 'EVEN', 1, '', 0);
INSERT INTO tbl_Events (Description, Tag, isAttribute) VALUES
 ('Caste', 'CAST', 1), ('Physical description', 'DSCR', 1), ('Education', 'EDUC', 1), ('National ID number', 'IDNO', 1),
 ('Nationality', 'NATI', 1), ('Number of children', 'NCHI', 1), ('Number of marriages', 'NMR', 1), ('Occupation', 'OCCU', 1),
 ('Possessions', 'PROP', 1), ('Religion', 'RELI', 1), ('Residence', 'RESI', 1), ('Social security number', 'SSN', 1),
 ('Title', 'TITL', 1);
INSERT INTO tbl_Events (Description, Tag, isFamily) VALUES
 ('Annulment', 'ANUL', 1), ('Census', 'CENS', 1), ('Divorce', 'DIV', 1), ('Divorce filed', 'DIVF', 1), ('Engagement', 'ENGA', 1),
 ('Marriage', 'MARR', 1), ('Marriage bann', 'MARB', 1), ('Marriage contract', 'MARC', 1), ('Marriage licence', 'MARL', 1),
 ('Marriage settlement', 'MARS', 1), ('Event', 'EVEN', 1),
 ('Living together', 'LVIN', 1), ('Friends', 'FRND', 1), ('Other relation', 'OTRM', 1), ('Unknown relation', 'UNKM', 1),
 ('Registered partnership', 'REGP', 1),
 ('Cancelled', 'CANC', 1), ('Partner died', 'ONPD', 1), ('Separated', 'SEPD', 1), ('Other ending', 'OTRD', 1),
 ('Unknown ending', 'UNKD', 1), ('Ended', 'ENDD', 1);

-- Date formats offered in the options (DateFormater understands these).
INSERT INTO tbl_DateFormat (dateformat, datesample) VALUES
 ('dd MMM yyyy', '05 MAR 1905'), ('dd.MM.yyyy', '05.03.1905'), ('dd/MM/yyyy', '05/03/1905'), ('dd-MM-yyyy', '05-03-1905'),
 ('MM.dd.yyyy', '03.05.1905'), ('MM/dd/yyyy', '03/05/1905'), ('MM-dd-yyyy', '03-05-1905'), ('yyyy.MM.dd', '1905.03.05'),
 ('yyyy/MM/dd', '1905/03/05'), ('yyyy-MM-dd', '1905-03-05'), ('ddMMyyyy', '05031905'), ('MMddyyyy', '03051905'),
 ('yyyyMMdd', '19050305');

-- Report options (Category, ReportDescription, Tag); one choice of each radio group is selected.
INSERT INTO tbl_ReportType (Category, ReportDescription, Tag, ReportSel) VALUES
 ('Sort', 'Givenname', 'givenname', 0), ('Sort', 'Surname', 'surname', 1), ('Sort', 'BirthDate', 'birthdate', 0),
 ('Sort', 'ID #', 'id', 0), ('Sort', 'Generation', 'generation', 0), ('Sort', 'Ancestor #', 'ancestor', 0),
 ('Page Option', 'Page Num', 'page_num', 1), ('Page Option', 'Header', 'header', 1), ('Page Option', 'Date', 'date', 1),
 ('Mosaic', 'Thumbnail', 'thumbnail', 1), ('Mosaic', '4Image', '4image', 0), ('Mosaic', '2Image', '2image', 0),
 ('Mosaic', '1Image', '1image', 0), ('Mosaic', 'IndividualPictures', 'individualpictures', 1),
 ('Mosaic', 'FamilyPictures', 'familypictures', 1),
 ('SharedData', 'Places', 'places', 1), ('SharedData', 'Source', 'source', 0), ('SharedData', 'Notes', 'notes', 0),
 ('SharedData', 'Detail', 'detail', 1), ('SharedData', 'Overview', 'overview', 0),
 ('Overview', 'A', 'Start', 0), ('Overview', 'Z', 'End', 0), ('Overview', 'All', 'All', 1),
 ('Individual', 'Age', 'age', 1), ('Individual', 'Sex', 'sex', 1), ('Individual', 'Source', 'source', 0),
 ('Individual', 'Alt. Names', 'alternate_names', 0), ('Individual', 'Reference', 'reference', 0),
 ('Individual', 'Private Notes', 'private_notes', 0);
INSERT INTO tbl_ReportType (Category, ReportDescription, Tag, ReportSel)
 SELECT iif(isAttribute = 1, 'Attribute', 'Event'), Description, Tag, ReportSel FROM tbl_Events
 WHERE (isIndividual = 1 OR isAttribute = 1) AND Tag <> 'EVEN' ORDER BY EventID;
