''' <summary>
''' The program's enumerations. Being members of a Module they are reached as OwnerType,
''' EvvoLin.OwnerType and DefaultValue.OwnerType alike. Member names are written to the
''' database and the GEDCOM/SVG output with ToString, so they are spelled as the code uses them.
''' </summary>
Public Module DefaultValue

    ''' <summary>Which language table language.d reads: app texts or err messages.</summary>
    Public Enum langType
        app
        err
        language
    End Enum

    ''' <summary>GEDCOM tags; the name of each member is the tag text.</summary>
    Public Enum Tags
        ABBR
        ADDR
        ADOP
        ADR1
        ADR2
        AGNC
        ANUL
        AUTH
        BAPM
        BARM
        BASM
        BIRT
        BLES
        BURI
        CANC
        CAST
        CAUS
        CENS
        CHAN
        CHIL
        CHR
        CHRA
        CITY
        CONC
        CONF
        CONT
        CREM
        CTRY
        DATA
        DEAT
        DEST
        DIV
        DIVF
        DSCR
        EDUC
        EMIG
        ENDD
        ENGA
        EVEN
        FAM
        FAMC
        FAMS
        FCOM
        FILE
        FORM
        FRND
        GIVN
        GRAD
        HEAD
        HUSB
        IDNO
        IMMI
        INDI
        LVIN
        MARB
        MARC
        MARL
        MARR
        MARS
        NAME
        NATI
        NATU
        NCHI
        NICK
        NMR
        NOTE
        NOTP
        NPFX
        NSFX
        OBJE
        OCCU
        ONPD
        ORDN
        OTRD
        OTRM
        PAGE
        PEDI
        PHON
        PLAC
        POST
        PROB
        PROP
        PUBL
        QUAY
        REFN
        REGP
        RELI
        RESI
        RETI
        ROLE
        SEPD
        SEX
        SOUR
        SPFX
        SSN
        STAE
        SURN
        TEXT
        TITL
        TRLR
        TYPE
        UNKD
        UNKM
        VERS
        WIFE
        WILL
        _CAT
        _DIV
        _FILENAME
        _GNPFX
        _ISDELETED
        _ISLINK
        _NO1
        _NO2
        _NO3
        _PICT
        _TYPE
    End Enum

    ''' <summary>Owner of a note, source citation or multimedia link (stored as text in OwnerType).</summary>
    Public Enum OwnerType
        None
        IndRec
        FamRec
        IndEve
        FamEve
        IndAtt
        SouRec
        SouCit
        FamSource
        IndSource
        MasterSource
        EveDet
    End Enum

    Public Enum NotesCategory
        public_notes
        private_notes
        shared1_notes
        shared2_notes
        shared3_notes
        import_log_notes
    End Enum

    ''' <summary>The statistics graphs.</summary>
    Public Enum Options
        Graph_AgeOfDeath
        Graph_AgeAtFirstMarriage
        Graph_AgeAtFirstChild
        Graph_AgeAtLastChild
        Graph_ChildrenPerMarriage
        Graph_DurationOfMarriage
        Graph_MonthOfBirth
        Graph_MonthOfDeath
        Graph_TimeLines
    End Enum

    ''' <summary>The persons a statistic counts.</summary>
    Public Enum Include
        AllPerson
        Ancestor
        Descendant
    End Enum

    Public Enum SourceOwner
        Personal
        PersonalSource
        Events
        EventSource
        Attribute
        AttributeSource
        Family
        FamilySource
    End Enum

    Public Enum MultimediaOwner
        Personal
        Events
        EventSource
        Attribute
        AttributeSource
        Family
        Source
    End Enum

    Public Enum EventOption
        ShowAll
        RegisteredTags
        NotRegisteredTags
    End Enum

    Public Enum MarriageEvent
        all_events
        marriage
        marriage_record
        annulment_divorce
        annulment_divorce_record
        other_event
    End Enum

    Public Enum Reference
        BirthEvent
        BirthDeathEvent
        FirstMarriage
        FirstChild
        LastChild
    End Enum

    Public Enum SearchOption
        AllPerson
        AllMen
        AllWomen
        UnconnectedPerson
    End Enum

    ''' <summary>Converted to Tags by number (frmFamilies), so each holds its tag's value.</summary>
    Public Enum RelationshipType
        Husband = Tags.HUSB
        Wife = Tags.WIFE
        Partner = Tags.UNKM
    End Enum

    ''' <summary>Indexes frmFamilies.iFamilyRecordID(0 To 2).</summary>
    Public Enum RelationshipLevel
        Biological = 0
        [Step] = 1
        Adoptive = 2
    End Enum

End Module

Namespace svg

    ''' <summary>SVG fill colours; the name is written into the fill attribute.</summary>
    Public Enum fill
        none
        black
        white
        red
        green
    End Enum

    ''' <summary>SVG stroke colours; the name is written into the stroke attribute.</summary>
    Public Enum stroke
        none
        black
    End Enum

    ''' <summary>CSS class names written into the class attribute.</summary>
    Public Enum styleSheet
        line
        data
        text
        tagHeading
        spouse
        smallText
        marriageText
        marriageDate
        marriage
        marrDate
        woman
        man
        subHeading
        spouseText
        rockWellsmall
        rockWell
        phone
        normal
        name
        italicBold
        individual
        indentText
        heading
        fullName
        details
        detail
    End Enum

    ''' <summary>One book-form page: the layout draws pages 170 wide and 100 high.</summary>
    Public Enum paperSize
        width = 170
        height = 100
    End Enum

End Namespace
