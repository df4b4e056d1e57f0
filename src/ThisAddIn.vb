Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The add-in as Word loads it: the Word application it runs in, the template's field list and the
''' dialog's texts, and the ribbon it hands to Word.
''' </summary>
Public Class ThisAddIn
    Public Application As Word.Application
    ''' <summary>The fields of the template; the last slot is always an empty spare.</summary>
    Public docArray() As Field
    Public myRibbon As Ribbon
    Public helpText As String = ""
    Public helpTitle As String = ""
    Public dlgTitle As String = ""
    Public mandatoryStr As String = ""
    Public dateFrmExist As Boolean
    Public currentLangDate As String

    Public Sub New(ByVal application As Word.Application)
        Me.Application = application
        Globals.ThisAddIn = Me
    End Sub

    Public Function CreateRibbonExtensibilityObject() As Microsoft.Office.Core.IRibbonExtensibility
        myRibbon = New Ribbon()
        Return myRibbon
    End Function
End Class

Friend Module Globals
    Friend ThisAddIn As ThisAddIn
End Module
