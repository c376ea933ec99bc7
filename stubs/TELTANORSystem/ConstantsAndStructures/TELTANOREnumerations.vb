' Stand-in for the vendor framework (TELTANORSystem): the shared enumerations (TELTANOREnumerations,
' once QSSEnumerations).

Namespace TELTANORSystem.ConstantsAndStructures

    ''' <summary>
    ''' The framework's enumerations. A Module, so that the nested enums are reachable with only
    ''' <c>Imports TELTANORSystem.ConstantsAndStructures</c>. Member names are the ones the program
    ''' spells (VB names are case-insensitive: <c>Left</c> and <c>left</c> are one member).
    ''' </summary>
    Public Module TELTANOREnumerations

        ''' <summary>
        ''' Mode of a data form. The forms each use their own names for the same few modes, and a
        ''' mode set in one file is tested in another (ucHandWarrantSearch passes DM_ADD_MODE, frmWARAPH
        ''' tests Add; frmWARAPH's own Add sets Maintenance and its add-from display tests it), so the
        ''' names of one mode share one value.
        ''' </summary>
        Public Enum DATA_FORM_MODE
            None = 0
            NotYetDefined = 0
            NO_DATA_MODE = 0

            Add = 1
            ADD_MODE = 1
            AddMode = 1
            dfmAdd = 1
            DM_ADD_MODE = 1
            form_ADD = 1
            IS_NEW = 1
            Maintenance = 1

            VIEW = 2
            VIEW_MODE = 2
            DM_VIEW_MODE = 2
            IS_DISPLAY = 2
            Inquire = 2
            ModeInquiry = 2
            READ_ONLY_MODE = 2

            Edit = 3
            EDIT_MODE = 3
            MODE_EDIT = 3
            UpdateMode = 3
            UPDATE_MODE = 3
            ModeUpdate = 3

            Browse_Record_Mode = 4
            BUSY_MODE = 5
            CurrRcdMode = 6
            DataInput_Mode = 7
            Query = 9
            Retrieve = 10
            Scan_Records_Mode = 11
            UpdateDisabledMode = 12
        End Enum

        ''' <summary>Look of the date pickers on a form (modGlobal.ChangeDatePickerStyle).</summary>
        Public Enum TELTANORDatePickerStyle
            Standard
            Boxed
            BoxMode
            CalendarFlat
            Classic
            CustomFormat
            DateMonthYear
            DateWithoutTime
            full
            LocalCalendar
            MaskedTextBox
            Normal
            OneHanded
            qDateNoTime
            qdsDatePickerPopup
            qdsDefault
            qdsDropDownCalendar
            qdsWindows2000
            qrtBusinessDateTimePicker
            qrtDateCheckBox
            QSSNET
            qstDropdown
            qstFreeFloating
            SmallWithWeekday
            Standard_DHTX_DH
            Standard_DHTX_SH
            TELTANORCalendarButtonAtLeft
            TELTANORDatePicker
            TELTANORDateTextBox
            TELTANORStyle
            ThreeCharMonth
            twopickers
            Unspecified
            YearMonthDay
        End Enum

        ''' <summary>Which panels TELTANORStatusStripManager.SetUpStatusStrips shows.</summary>
        Public Enum TELTANORStatusStripMode
            Standard
            ALL
            AllPresent
            AssumeWritable
            AutoReset
            Complete
            CurrentYear
            DataEntry
            DateOnScStatusStrip
            ModeReport
            ModifiedDateBy
            mstReport
            Operational
            Read_Write_Mode
            ssFormMode
            StandardMode
            StandardWithYear
            UpperAndLower
        End Enum

        ''' <summary>Where a control's associated caption label sits.</summary>
        Public Enum TELTANORCaptionlabelPosition
            Left
            AboveLabelFlushRight
            DefaultPosition
            JUSTIFIED_TOP
            LeftOfTopEdge
            LeftTopAlign
            LeftTopCornerAdjacent
            NotSet
            qcAbove
            qcNoCaption
            qcpNone
            qlpAbove
            qrtDefault
            Top
        End Enum

        ''' <summary>Whether a control grows to fit its content.</summary>
        Public Enum TELTANORControlGrowToFitSpecs
            None
            grow_none
            NO_GROWTH
            NoGrowth
            NoGrowToFit
            qdNoGrow
            qrtNone
        End Enum

        ''' <summary>What a date picker shows when its text is not a date.</summary>
        Public Enum TELTANORDateOnErrorSpecs
            None
            DATE_DEFAULTS_TO_TODAY
            NBS_SYSTEM
            NO_DATE
            NO_ERROR_DATE
            NoCheck
            Now
            Null
            qdCurrentDate
            qdeCustomDate
            qdoeUseCurrentDate
            qdosMinDateIfErrorInDate
            qrtDateNoText
            SetToNull
            show_min
            Today
            ZeroDate
        End Enum

        ''' <summary>
        ''' Display format of a date picker. frmWRVOID's designer assigns the value 1 for its
        ''' MM/dd/yyyy picker, hence MMDDYYYY = 1.
        ''' </summary>
        Public Enum TELTANORDateTimeFormat
            ShortDate = 0
            MMDDYYYY = 1
            [Date]
            DateOnly
            DayMonthYear
            ddmmyyyy
            Groomed_yyyyMMdd
            mm_dd_yyyy
            MM_DD_YYYY_Format
            MMddYYYY_A
            MMDDYYYY_DATE_FORMAT
            MMDDYYYYDate_EDI
            qdfDateOnly
            qdfMMDDCCYY
            qrtStandardDateNumeric
            qTwoDigitYrFmt
            short_date_America
            YearMonthDay
        End Enum

        ''' <summary>What a TELTANORTextBox accepts.</summary>
        Public Enum TELTANORTextSpec
            None
            all_ok
            AllNumbers
            Alphanumeric
            Any
            CHAR_NUMERIC
            [Default]
            Filter_None
            [Integer]
            NoSpec
            NoSpecification
            Number
            NumbersOnlyNoDecimalPoint
            Numeric_Only
            qGeneralTextBox
            qrtNumeric
            qtsAllNumbers
            qtsNone
            qZeroFilledNumericTextBox
            Standard
        End Enum

        ''' <summary>A person's gender (frmEmpSearch shows 0 as "M", 1 as "F", others as "-").</summary>
        Public Enum GENDERINFO
            MALE
            FEMALE
            UNKNOWN_GENDER
        End Enum

        ''' <summary>
        ''' The US state codes (50 states and DC). modGlobal.GetStateCodes lists the names in this order.
        ''' </summary>
        Public Enum STATES
            AK
            AL
            AR
            AZ
            CA
            CO
            CT
            DC
            DE
            FL
            GA
            HI
            IA
            ID
            IL
            [IN]
            KS
            KY
            LA
            MA
            MD
            [ME]
            MI
            MN
            MO
            MS
            MT
            NC
            ND
            NE
            NH
            NJ
            NM
            NV
            NY
            OH
            OK
            [OR]
            PA
            RI
            SC
            SD
            TN
            TX
            UT
            VA
            VT
            WA
            WI
            WV
            WY
        End Enum

    End Module

End Namespace
