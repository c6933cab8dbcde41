' Applies the configured language to the thread UI culture and the configured culture to
' formatting.
Imports System.Globalization
Imports System.Threading

Module modlang

    Sub loadLang(ByVal myLang As String, ByVal myCulture As String)
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(myLang)
        Thread.CurrentThread.CurrentCulture = New CultureInfo(myCulture)

    End Sub
End Module
