''' <summary>
''' One validator result as FormMain.MyCon_DataReceived fills it and ModSQL.SaveMessage stores it.
''' Fields a message does not carry keep these defaults; match is "0" so that it converts to an
''' Integer.
''' </summary>
Public Class ValidateData
    Public id As Integer
    Public reference As String = ""
    Public dec As String = ""
    Public grade As String = ""
    Public SymbolContrast As String = ""
    Public SymbolContrastP As String = ""
    Public Modulation As String = ""
    Public ReflectanceMargin As String = ""
    Public FixedPatternDamage As String = ""
    Public AxialNonuniformity As String = ""
    Public AxialNonuniformityP As String = ""
    Public GridNonuniformity As String = ""
    Public GridNonuniformityP As String = ""
    Public UnusedErrorCorrection As String = ""
    Public UnusedErrorCorrectionP As String = ""
    Public Rmin As String = ""
    Public Rmax As String = ""
    Public OCRText As String = ""
    Public match As String = "0"
End Class
