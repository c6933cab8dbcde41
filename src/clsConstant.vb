''' <summary>
''' Declares the program's shared constants. AnsiGradeX bundles an AnsiGrade value with its text, a
''' field-name text, a number and a selection flag. The enums give fixed integer codes for grades A
''' to F plus NR (1 to 6), manufacturers, comparison sets, stored setting keys, screen sizes, user
''' sections and text encodings. Each per-section enum starts with allow = 0 and then lists its own
''' items, so a shared member name can carry a different number in each enum: Filter is 3 in
''' ReportSection but 5 in AnalysisSection. ClientHandlePacketData is a delegate type for handlers
''' that take one message string.
''' </summary>
Public Structure AnsiGradeX
    Public Grade As AnsiGrade
    Public GradeString As String
    Public GradeStringField As String
    Public GradeNumber As Integer
    Public selected As Boolean 'ist grade ausgewählt

End Structure
Public Enum AnsiGrade
    A = 1
    B = 2
    C = 3
    D = 4
    F = 5
    NR = 6
End Enum
Public Enum Manufacturer
    MICROSCAN = 1
    Axicon = 2
    Rea = 3
End Enum
Public Enum SetSelektor
    Less = 0
    Equal = 1
    More = 2
    All = 3
End Enum
'#########################################################################################################################################################
'######       Databasesaving Enumerations
'#########################################################################################################################################################
Public Enum SettingValues
    Reference = 1
    Reference2 = 2
    Codevalue = 3
    DateFrom = 4
    DateTo = 5
End Enum
Public Enum ScreenSize
    S1980 = 0
    S1600 = 1
    S1366 = 2
End Enum


'#########################################################################################################################################################
'######       Usersections
'#########################################################################################################################################################
Public Enum UserSections
    Devices = 1
    Main = 2
    Reports = 3
    Analysis = 4
    Toolbox = 5
    Process = 6
    Program = 7
End Enum
Public Enum ProgramSection
    Section = 1
End Enum



Public Enum MainSection
    allow = 0
    FastMenu = 1
    Ansi = 2
    Param = 3
End Enum
Public Enum ReportSection
    allow = 0
    FastMenu = 1
    Ansi = 2
    Filter = 3
    Report = 4
End Enum
'##############################################Filtersteuerung###########################################################################################
Public Enum AnalysisSection
    allow = 0
    FastMenu = 1
    Ansi = 2
    Report = 3
    Param = 4
    Filter = 5
    Encoding = 6
End Enum
Public Enum TextEncoding
    None = 0
    UTF8BOM = 1
    UTF8 = 2
    Unicode = 3
    ISOLatin1 = 4
    ASCII = 5
End Enum

Public Enum ReferenceSection
    allow = 0
    FastMenu = 1
    Ansi = 2
    Filter = 3
    Device = 4
    Active = 5
End Enum

Public Enum DeviceSection
    allow = 0
    FastMenu = 1
    Active = 2
    Filter = 3
End Enum


Public Enum ToolboxSection
    allow = 0
    FastMenu = 1
    MainMenu = 2
    CodeWidth = 3
    GS1AI = 4
End Enum
Public Enum ToolboxMainMenu
    CodeWidth = 1
    GS1AI = 2


End Enum
Public Delegate Sub ClientHandlePacketData(ByVal Message As String)
