' Edits one date field's caption and the language and display format of its Word date content
' control. The constructor fills the language list through initFormats, and each language change
' reloads the format list with sample renderings. Picking a format copies its pattern into
' customDate, where it can be edited by hand. OK checks that the caption is unique, writes
' pattern, title, locale and list index to the control, and updates the caption in docArray.
Imports System.Globalization
Imports Word = Microsoft.Office.Interop.Word

Partial Public Class editDateField
    Dim cCtrl As Word.ContentControl
    Dim ind As Integer
    Dim origName As String
    Dim landArr() As String
    Dim fArr() As String

    Private Declare Function GetUserDefaultLCID Lib "kernel32" () As Integer

    ''' <summary>
    ''' Shows the language and format of the field's date control; index is the field's slot in
    ''' docArray.
    ''' </summary>
    Public Sub New(ByVal item As Field, ByVal index As Integer)
        InitializeComponent()
        ind = index
        origName = item.caption
        txtLedetekst.Text = item.caption
        cCtrl = ControlCheck.getControl(item.id)
        initFormats()
        If cCtrl IsNot Nothing Then
            ' Tag holds the index of the control's language in the list.
            cmdDateLanguage.SelectedIndex = CInt(cCtrl.Tag)
            ' This runs after the SelectedIndex change above, so the control's saved pattern
            ' replaces the default pattern that the language handler just wrote.
            customDate.Text = cCtrl.DateDisplayFormat
        End If
        Me.TopMost = True
    End Sub

    Private Sub initFormats()
        Dim ind As Integer = 0
        Dim thisLang As Integer
        Dim cultInfo As CultureInfo
        ' The LCID of the current selection's language decides which entry is preselected.
        thisLang = Globals.ThisAddIn.Application.ActiveWindow.Selection.LanguageID
        landArr = GetLocalAPIS.getLocales()
        For i = 0 To UBound(landArr) - 1
            ' Each landArr entry is a hexadecimal LCID string, which is parsed into a culture.
            cultInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(i), Globalization.NumberStyles.HexNumber))
            If cultInfo.LCID = thisLang Then
                ind = i
            End If
            cmdDateLanguage.Items.Add(cultInfo.DisplayName)
        Next
        ' Setting SelectedIndex fires cmdDateLanguage_SelectedIndexChanged, which fills
        ' listFormats for the chosen language.
        cmdDateLanguage.SelectedIndex = ind
        cultInfo = Nothing
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtLedetekst.Text = "" Then
            MsgBox("Please enter a caption!")
            Exit Sub
        ElseIf Me.nameExist(txtLedetekst.Text) Then
            MsgBox("Field name already exists, please choose a different name!")
            txtLedetekst.Focus()
            Exit Sub
        End If

        ' This widens a three-y year to four; for example, "dd.MM.yyy" becomes "dd.MM.yyyy" by
        ' inserting one y at the first y.
        If InStr(customDate.Text, "yyy") And (Not InStr(customDate.Text, "yyyy")) Then
            Dim strTest As String = customDate.Text
            Dim yToReplace As Integer = strTest.IndexOf("y")
            customDate.Text = strTest.Insert(yToReplace, "y")
        End If

        'Sets the date-text
        If Not cCtrl Is Nothing Then
            Dim cultInfo As CultureInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(cmdDateLanguage.SelectedIndex), Globalization.NumberStyles.HexNumber))

            cCtrl.DateDisplayFormat = customDate.Text
            cCtrl.Title = txtLedetekst.Text
            cCtrl.DateDisplayLocale = cultInfo.LCID
            ' The list index is stored so that the constructor can restore the same language when
            ' the dialog reopens.
            cCtrl.Tag = cmdDateLanguage.SelectedIndex
        End If

        Globals.ThisAddIn.docArray(ind).caption = txtLedetekst.Text

        Me.Close()
    End Sub
    Private Sub formBlirVist(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtLedetekst.Focus()
    End Sub

    Private Function nameExist(ByVal name As String) As Boolean
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            ' A match on the field's own original caption is ignored, so keeping the caption
            ' unchanged passes.
            If Globals.ThisAddIn.docArray(i).caption = name And Not Globals.ThisAddIn.docArray(i).caption = origName Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub listFormats_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listFormats.SelectedIndexChanged
        customDate.Text = fArr(listFormats.SelectedIndex)
    End Sub

    Private Sub cmdDateLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateLanguage.SelectedIndexChanged
        Dim cultInfo As CultureInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(cmdDateLanguage.SelectedIndex), Globalization.NumberStyles.HexNumber))
        ' The sample date is used only to preview each pattern in the list.
        Dim sampleDate As Date = "01/01/2010"

        listFormats.Items.Clear()
        fArr = GetLocalAPIS.getFormats(cultInfo.LCID)
        For i = 0 To UBound(fArr) - 1
            listFormats.Items.Add(sampleDate.ToString(fArr(i), cultInfo))
        Next
        listFormats.SelectedIndex = 0

        ' After every language change the custom pattern resets to the first format.
        customDate.Text = fArr(listFormats.SelectedIndex)
    End Sub

    Private Sub customDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles customDate.KeyPress
        ' Upper-case Y and D are lowered as they are typed, since .NET date patterns use
        ' lower-case y and d for year and day.
        If e.KeyChar = "Y"c Then
            e.KeyChar = "y"c
        ElseIf e.KeyChar = "D"c Then
            e.KeyChar = "d"c
        End If
    End Sub
End Class
