' Grades numeric scores on a five-letter scale plus a not-rated value, tallies the grades, and
' converts them to numbers, letters, bracketed labels and score bands. GetGrade maps a score to a
' grade, GradeAdd counts it in GradeCount, and GradeMin and GradeMax return that grade's band. The
' imported grade values serve directly as array indexes, so the arrays, sized for indexes 0 to 6,
' must cover them.
Imports cqvalidate.AnsiGrade

Module CenAnsi
    Public GradeCount(6) As Integer
    Public CenGrade(6) As Double
    Public GradeSum As Double
    Public MeasureErrorCount As Integer
    Public ReportClass As AnsiGrade
    ''' <summary>
    ''' Runs once before the module is first used, zeroing the tally and CenGrade.
    ''' </summary>
    Sub New()
        Call GradeClear()
        CenGrade(A) = 0
        CenGrade(B) = 0
        CenGrade(C) = 0
        CenGrade(D) = 0
        CenGrade(F) = 0
        CenGrade(NR) = 0
    End Sub
    ''' <summary>
    ''' Call before counting a new batch, because GradeAdd only increments.
    ''' </summary>
    Public Sub GradeClear()
        GradeCount(A) = 0
        GradeCount(B) = 0
        GradeCount(C) = 0
        GradeCount(D) = 0
        GradeCount(F) = 0
        GradeCount(NR) = 0
    End Sub
    ''' <summary>
    ''' Any value other than A to F, including NR, is counted in the NR slot, so the six counts
    ''' total the calls since the last clear.
    ''' </summary>
    Public Sub GradeAdd(g As AnsiGrade)
        Select Case g
            Case A
                GradeCount(A) = GradeCount(A) + 1
            Case B
                GradeCount(B) = GradeCount(B) + 1
            Case C
                GradeCount(C) = GradeCount(C) + 1
            Case D
                GradeCount(D) = GradeCount(D) + 1
            Case F
                GradeCount(F) = GradeCount(F) + 1
            Case Else
                GradeCount(NR) = GradeCount(NR) + 1
        End Select
    End Sub
    ''' <summary>
    ''' NR and unknown values give -1, which keeps them apart from F at 0.
    ''' </summary>
    Public Function GradeNumber(ByVal g As AnsiGrade) As Integer
        Select Case g
            Case A
                GradeNumber = 4
            Case B
                GradeNumber = 3
            Case C
                GradeNumber = 2
            Case D
                GradeNumber = 1
            Case F
                GradeNumber = 0
            Case NR
                GradeNumber = -1
            Case Else
                GradeNumber = -1
        End Select
    End Function
    ''' <summary>
    ''' NR gives an empty string, so ungraded items print nothing.
    ''' </summary>
    Public Function GradeString(ByVal g As AnsiGrade) As String
        Select Case g
            Case A
                GradeString = "A"
            Case B
                GradeString = "B"
            Case C
                GradeString = "C"
            Case D
                GradeString = "D"
            Case F
                GradeString = "F"
            Case NR
                GradeString = ""
            Case Else
                GradeString = ""
        End Select
    End Function
    Public Function GradeText(ByVal g As AnsiGrade) As String
        Select Case g
            Case A
                GradeText = "(A)"
            Case B
                GradeText = "(B)"
            Case C
                GradeText = "(C)"
            Case D
                GradeText = "(D)"
            Case F
                GradeText = "(F)"
            Case NR
                GradeText = ""
            Case Else
                GradeText = ""
        End Select
    End Function
    ''' <summary>
    ''' Bands are checked from the top down with inclusive lower bounds: 3.7 gives A, 2.5 gives B,
    ''' 0.3 gives F, and a negative score gives NR. Scores above 4 still give A.
    ''' </summary>
    Public Function GetGrade(d As Double) As AnsiGrade
        Select Case d
            Case Is >= 3.5
                GetGrade = A
            Case Is >= 2.5
                GetGrade = B
            Case Is >= 1.5
                GetGrade = C
            Case Is >= 0.5
                GetGrade = D
            Case Is >= 0
                GetGrade = F
            Case Else
                GetGrade = NR
        End Select
    End Function
    ''' <summary>
    ''' Returns the inclusive lower edge of GetGrade's band, so B starts at 2.5.
    ''' </summary>
    Public Function GradeMin(ByVal g As AnsiGrade) As Double
        Select Case g
            Case A
                GradeMin = 3.5
            Case B
                GradeMin = 2.5
            Case C
                GradeMin = 1.5
            Case D
                GradeMin = 0.5
            Case F
                GradeMin = 0.0
            Case Else
                GradeMin = 0.0
        End Select
    End Function
    ''' <summary>
    ''' Upper edges are exclusive except for A, so B covers 2.5 up to 3.5; NR gives 0, leaving its
    ''' band empty.
    ''' </summary>
    Public Function GradeMax(ByVal g As AnsiGrade) As Double
        Select Case g
            Case A
                GradeMax = 4.0
            Case B
                GradeMax = 3.5
            Case C
                GradeMax = 2.5
            Case D
                GradeMax = 1.5
            Case F
                GradeMax = 0.5
            Case Else
                GradeMax = 0.0
        End Select
    End Function
End Module
''' <summary>
''' Holds one flag per grade for choosing a subset of grades; a new instance selects none.
''' </summary>
Public Class AnsiSet
    Public A As Boolean
    Public B As Boolean
    Public C As Boolean
    Public D As Boolean
    Public F As Boolean
    Public NR As Boolean
    Public Sub New()
        'sets all selection to false
        A = False
        B = False
        C = False
        D = False
        F = False
        NR = False
    End Sub
End Class
