' Provides the ribbon callbacks of a Word add-in that lets an author build a data-entry UserForm
' inside a macro-enabled template. Field definitions live in Globals.ThisAddIn.docArray, an array
' of Field read as having one spare slot after the real fields. isDocInput fills it from the
' document's custom XML, and the new, edit and reference commands change it through dialogs.
' buildBox and generateCode then lay out the mainFrm UserForm in the template's VBA project and
' write its event code, and saveDoc rewires OK to mod1.OK_Click and adds a Document_New handler.
' Most commands unprotect the document first, and after field state changes they invalidate
' editCmd, previewCmd and newRef so that GetEnable is asked again.
Imports Microsoft.Office.Core
Imports System.Text
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Vbe.Interop
Imports Microsoft
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms

''' <summary>
''' COM-visible so that Office can reach the IRibbonExtensibility implementation and call the public
''' callback methods by name.
''' </summary>
<ComVisible(True)> _
Public Class Ribbon
    Implements Microsoft.Office.Core.IRibbonExtensibility
    ''' <summary>
    ''' String array that only updateArray replaces and Ribbon_Load resets to one empty slot;
    ''' buildBox's parameter of the same name shadows it there.
    ''' </summary>
    Private feltArray As String()
    Private WithEvents cmdK As Button
    Private WithEvents cmdC As Button
    Dim teller As Integer
    ''' <summary>
    ''' Project of the active document, set by itEnabled and by the new-field commands when they add
    ''' mainFrm; buildBox, saveDoc and CloseDesignWindows each use their own local instead.
    ''' </summary>
    Private vbp As VBProject
    ''' <summary>
    ''' Indexes of date fields appended by buildBox, keeping an empty slot at the end; nothing in
    ''' this class resets it, so it grows with each build, and generateCode has its own local of the
    ''' same name.
    ''' </summary>
    Private dateLines(0) As Integer
    ''' <summary>
    ''' Handle kept so that any code can reach InvalidateControl through
    ''' Globals.ThisAddIn.myRibbon.ribbon and force Office to re-query the enable callbacks.
    ''' </summary>
    Public ribbon As IRibbonUI
    Dim pointer As IntPtr

    ''' <summary>
    ''' The same embedded ribbon XML is returned whatever ribbon ID Office asks for; GetResourceText
    ''' yields Nothing when no resource of that name exists.
    ''' </summary>
    Public Function GetCustomUI(ByVal ribbonID As String) As String Implements IRibbonExtensibility.GetCustomUI
        Return GetResourceText("docI.Ribbon.xml")
    End Function

    ''' <summary>
    ''' Load callback: stores the ribbon handle and resets field state, so that before any document
    ''' is read the add-in holds no fields.
    ''' </summary>
    Public Sub Ribbon_Load(ByVal ribbonUI As IRibbonUI)
        ribbon = ribbonUI
        ' Handle the ribbon load event
        ReDim Globals.ThisAddIn.docArray(0)
        ReDim feltArray(0)
        teller = 0
    End Sub


    'ROUTINE TO BUILD AND POPULATE THE FORM

    Sub buildBox(ByVal feltArray As Field())
        Dim allInputFields As VBComponent
        Dim defCodeModule As CodeModule
        Dim tmp As String
        Dim cLen As Integer
        Dim tfHeight As Double
        Dim endPos As Long
        Dim tmpArray() As String
        Dim linePos As Long
        Dim tmpVarBoxHeight As Integer
        Dim tmpLabelHeight As Integer
        Dim tmpArray2() As Integer
        Dim tmp2 As String
        Dim vbp As VBProject
        vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject
        ReDim tmpArray2(0)
        tmp = ""
        ' The default mandatory message is filled in only when none has been set or read from the
        ' document.
        If Globals.ThisAddIn.mandatoryStr = "" Then Globals.ThisAddIn.mandatoryStr = "Please fill out all mandatory fields! (caption in bold)"


        ' Fewer than two slots means only the spare slot is present, so there is nothing to lay
        ' out.
        If feltArray.Length < 2 Then
            Exit Sub
        End If

        ' Clearing removes every designer control, buttons and help frame included, so the form is
        ' always rebuilt from the array rather than patched.
        If vbp.VBComponents.Item("mainFrm").Designer.Controls.Count <> 0 Then
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Clear()
        End If
        ' Last real field index, skipping the spare slot: three fields give UBound 3 and endPos 2.
        endPos = UBound(feltArray) - 1
        For i = 0 To endPos
            ' Maps the field type to a Forms ProgID; richText and date both use a plain TextBox,
            ' and a type not listed leaves tmp as it was for the previous field.
            Select Case feltArray(i).type
                Case "text"
                    tmp = "Forms.TextBox.1"
                Case "richText"
                    tmp = "Forms.TextBox.1"
                Case "drop"
                    tmp = "Forms.ComboBox.1"
                Case "date"
                    tmp = "Forms.TextBox.1"
            End Select
            ' Layout trace: tf0 sits at top 17 with its label at 6; if tf0 has one line (height
            ' 17.25, bottom 34.25), label1 goes to 38.25 and tf1 to 50.25, that is 4 and 16 points
            ' below the previous box.
            If i = 0 Then
                tmpVarBoxHeight = 17
                tmpLabelHeight = 6
            Else
                tmpVarBoxHeight = vbp.VBComponents.Item("mainFrm").Designer.Controls("tf" & i - 1).Top + vbp.VBComponents.Item("mainFrm").Designer.Controls("tf" & i - 1).Height + 16
                tmpLabelHeight = vbp.VBComponents.Item("mainFrm").Designer.Controls("tf" & i - 1).Top + vbp.VBComponents.Item("mainFrm").Designer.Controls("tf" & i - 1).Height + 4
            End If

            ' The "tf" index must match the field index, because the button placement, the
            ' generated Enter/Exit handlers and the Userform_Initialize code all find boxes by
            ' this name.
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Add(tmp, "tf" & i, True)

            vbp.VBComponents.Item("mainFrm").Designer.Controls.Add("Forms.Label.1", "label" & i, True)


            'fixing dynamic sizing of controls
            Select Case feltArray(i).lines
                ' Each extra line adds about 9.5 points; a line count outside 1 to 10 keeps
                ' tfHeight from the previous field, or 0 on the first.
                Case 1
                    tfHeight = 17.25
                Case 2
                    tfHeight = 26.5
                Case 3
                    tfHeight = 36
                Case 4
                    tfHeight = 45.5
                Case 5
                    tfHeight = 55
                Case 6
                    tfHeight = 64.5
                Case 7
                    tfHeight = 74
                Case 8
                    tfHeight = 83.5
                Case 9
                    tfHeight = 94
                Case 10
                    tfHeight = 104

            End Select
            With vbp.VBComponents.Item("mainFrm").Designer.Controls("tf" & i)

                .Top = tmpVarBoxHeight
                .Left = 6
                .Width = 246
                .Height = tfHeight
                ' Text is first the default text; a date field then gets a fixed marker text in
                ' its place, and a text field is set to the default again.
                .Text = feltArray(i).defaultText

                ' ComboBoxes are left single-line; for multi-line text boxes EnterKeyBehavior
                ' makes Enter insert a new line instead of leaving the box.
                If (tmp <> "Forms.ComboBox.1" And feltArray(i).lines > 1) Then
                    .MultiLine = True
                    .EnterKeyBehavior = True
                End If
                ' The field id goes into Tag, which links the form control to its Field entry.
                .tag = feltArray(i).id
                If feltArray(i).type = "date" Then
                    .Text = "docInputDateField"
                    ' Writes into the spare last slot and then grows the array by one, so an empty
                    ' slot always stays at the end.
                    dateLines(UBound(dateLines)) = i
                    ReDim Preserve dateLines(UBound(dateLines) + 1)
                End If
                If feltArray(i).type = "text" Then
                    .Text = feltArray(i).defaultText
                End If
            End With
            With vbp.VBComponents.Item("mainFrm").Designer.Controls("label" & i)
                .Top = tmpLabelHeight
                .Left = 6
                .Caption = feltArray(i).caption & ":"
                .Width = 246
                .Height = 12
                ' A bold caption marks a mandatory field, which is what the mandatory message
                ' tells the user.
                .Font.Bold = feltArray(i).oblig
            End With

            ' Indexes of multi-line fields, again with a trailing spare slot, go to generateCode
            ' so it can write Enter/Exit handlers for them.
            If feltArray(i).lines > 1 Then
                tmpArray2(UBound(tmpArray2)) = i
                ReDim Preserve tmpArray2(UBound(tmpArray2) + 1)
            End If

        Next i


        ' Name of the last field's box; the buttons are positioned relative to it.
        tmp2 = "tf" & endPos

        ' Existence probe: the lookup throws when cmdOK is missing, the exception is swallowed and
        ' cLen stays 0.
        Try
            cLen = Len(vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdOK").Name)
        Catch ex As Exception

        End Try

        ' The buttons are added when the probe found none, or when the form holds only one field's
        ' box and label.
        If cLen = 0 Or vbp.VBComponents.Item("mainFrm").Designer.Controls.Count = 2 Then
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Add("Forms.CommandButton.1", "cmdOK", True)
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Add("Forms.CommandButton.1", "cmdCancel", True)

        End If

        With vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdOK")
            .Width = 67
            .Height = 23
            .Left = 59
            .Caption = "OK"
            .Default = True
            ' Below the last box, since tfHeight still holds the last field's height: a last box
            ' at top 50.25 with height 17.25 puts the buttons at 70.5.
            .Top = vbp.VBComponents.Item("mainFrm").Designer.Controls(tmp2).Top + 3 + tfHeight
            ' Tab order continues after the last box, so OK comes next and Cancel after it.
            .tabIndex = vbp.VBComponents.Item("mainFrm").Designer.Controls(tmp2).tabIndex + 1
        End With
        With vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdCancel")
            .Width = 67
            .Height = 23
            .Left = 132
            .Caption = "Cancel"
            .Top = vbp.VBComponents.Item("mainFrm").Designer.Controls(tmp2).Top + 3 + tfHeight
            .tabIndex = vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdOK").tabIndex + 1
            ' Cancel makes Esc trigger cmdCancel, just as Default on cmdOK makes Enter trigger OK.
            .Cancel = True

        End With

        ' The help frame exists only when help text is set; generateCode widens the form from 264
        ' to 394 so that the frame, spanning 258 to 384, fits.
        If Globals.ThisAddIn.helpText <> "" Then
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Add("Forms.Frame.1", "helpTextFrame")
            vbp.VBComponents.Item("mainFrm").Designer.Controls.Item("helpTextFrame").Controls.Add("Forms.Textbox.1", "txtHelpText")

            With vbp.VBComponents.Item("mainFrm").Designer.Controls("helpTextFrame")
                .Left = 258
                .Top = 12
                ' The frame runs from top 12 to the bottom of OK: with OK at top 70.5 and height
                ' 23 its height is 81.5.
                .Height = vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdOK").Top + vbp.VBComponents.Item("mainFrm").Designer.Controls("cmdoK").Height - 12
                .Width = 126
                .Caption = Globals.ThisAddIn.helpTitle
                .TabStop = False
            End With

            With vbp.VBComponents.Item("mainFrm").Designer.Controls("txtHelpText")
                .Left = 6
                .Top = 6
                ' The text box is 22 points shorter than its frame so that it fits inside it.
                .Height = vbp.VBComponents.Item("mainFrm").Designer.Controls("helpTextFrame").Height - 22
                .Width = 110
                .SelectionMargin = False
                .Multiline = True
                .SpecialEffect = 0
                .Scrollbars = 2
                .TabStop = False
                .BackStyle = 0
                .Text = Globals.ThisAddIn.helpText
                ' Locked and TabStop False leave the help text readable but not editable, and Tab
                ' skips it.
                .Locked = True
            End With
        End If
        ' generateCode deletes every line in mainFrm's code module, so it must run before the
        ' preview handlers below are appended, or they would be lost.
        generateCode(tmpArray2, vbp)

        Try
            cLen = Len(vbp.VBComponents.Item("mod1").Name)
        Catch ex As Exception

        End Try

        ' mod1 is added from the add-in's resource only when the probe fails, so an existing copy
        ' is kept as it is.
        If cLen = 0 Then
            allInputFields = vbp.VBComponents.Add(vbext_ComponentType.vbext_ct_StdModule)
            With allInputFields
                .Name = "mod1"
                .CodeModule.AddFromString(My.Resources.mod1)
            End With
        End If

        ' Preview handlers: Cancel hides and unloads the form, and OK only shows a message.
        ' saveDoc later finds the exact line "Private Sub cmdOK_Click()" and deletes three lines
        ' from it, so this handler must stay three lines long.
        ReDim tmpArray(6)
        defCodeModule = vbp.VBComponents.Item("mainFrm").CodeModule

        tmpArray(0) = "Private Sub cmdCancel_Click()" & vbCr
        tmpArray(1) = "    mainFrm.hide" & vbCr
        tmpArray(2) = "    Unload mainFrm" & vbCr
        tmpArray(3) = "End sub" & vbCr
        tmpArray(4) = "Private Sub cmdOK_Click()" & vbCr
        tmpArray(5) = "MsgBox(""UserForm is in preview mode"")" & vbCr
        tmpArray(6) = "End Sub" & vbCr

        With defCodeModule
            ' Lines are appended after whatever generateCode wrote.
            linePos = .CountOfLines + 1

            For Each s As String In tmpArray
                defCodeModule.InsertLines(linePos, s)
                linePos = linePos + 1
            Next
        End With
        ' The field definitions are written out after the form has been built.
        subXml.writeToXML()
        ReDim feltArray(0)
    End Sub

    ''' <summary>
    ''' Opens the field wizard after making sure there is a macro-enabled template with a mainFrm
    ''' UserForm to hold the fields.
    ''' </summary>
    Public Sub newWizard_Click(ByVal control As IRibbonControl)

        'Check if trial version
        If My.Settings.Demo = True And UBound(Globals.ThisAddIn.docArray) >= 4 Then
            ' With the spare slot, UBound >= 4 means four real fields already exist, so a fifth is
            ' refused in demo mode.
            MsgBox("Number of fields in Trial version are limited to 4." & vbCrLf & "Buy full version @ www.wordforms.example")
            Exit Sub
        End If

        'Check if there are any documents open, if not create new one
        If Globals.ThisAddIn.Application.Documents.Count = 0 Then
            ' A blank document is created so that ActiveDocument and its VBProject exist for the
            ' steps below.
            Globals.ThisAddIn.Application.Documents.Add()
        End If

        'Check protection state
        documentProtectionHandling.getCurrentProtectionState()
        If documentProtectionHandling.documentIsProtected Then
            ' The user may cancel unprotecting, and then nothing further is done.
            documentProtectionHandling.unProtectDocument()
            If documentProtectionHandling.cancel Then Exit Sub
        End If

        'Check if document is docInput templates
        If Globals.ThisAddIn.Application.ActiveDocument.SaveFormat <> WdSaveFormat.wdFormatXMLTemplateMacroEnabled Then
            ' Only a macro-enabled template can carry the VBA project, so any other format must
            ' first be saved as one; cancelling the dialog aborts.
            Dim saveDialog As New SaveFileDialog

            With saveDialog
                .DefaultExt = "dotm"
                ' removeExt cuts the name at its first dot before ".dotm" is added.
                .FileName = removeExt(Globals.ThisAddIn.Application.ActiveDocument.Name) & ".dotm"
                .Filter = "Word 2007 Macro template (*.dotm)|*.dotm"
                .FilterIndex = 1
                .OverwritePrompt = True
                .Title = "Save docInput template as..."
            End With
            If saveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Globals.ThisAddIn.Application.ActiveDocument.SaveAs(saveDialog.FileName, WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
                subXml.writeToXML()

                ' From here errors from Convert and Save are ignored, and this stays in force
                ' until the On Error GoTo below.
                On Error Resume Next
                Globals.ThisAddIn.Application.ActiveDocument.Convert()
                Globals.ThisAddIn.Application.ActiveDocument.Save()
            Else
                Exit Sub
            End If
            saveDialog.Dispose()
            saveDialog = Nothing
        End If


        ' Probe for mainFrm: when the lookup fails, cLen stays 0 and a new MSForm component named
        ' mainFrm is added.
        On Error Resume Next
        Dim cLen As Integer
        cLen = Len(Globals.ThisAddIn.Application.ActiveDocument.VBProject.VBComponents.Item("mainFrm").Name)
        ' Any later error, including one from adding the form, is shown as a message and ends the
        ' command.
        On Error GoTo errExit

        If cLen = 0 Then
            vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject
            ' If the userform doesn't already exist, add it
            vbp.VBComponents.Add(vbext_ComponentType.vbext_ct_MSForm).Name = "mainFrm"
        End If

        Dim fldWzd As New newFieldWizard
        fldWzd.ShowDialog()
        fldWzd = Nothing

        Exit Sub
errExit:
        MsgBox("Error: " & Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Shows the form as a user would see it: prunes deleted controls, rebuilds mainFrm with
    ''' preview handlers, re-protects and runs the template's mod1.showBox macro.
    ''' </summary>
    Public Sub previewCmd_Click(ByVal control As IRibbonControl)
        documentProtectionHandling.getCurrentProtectionState()
        If documentProtectionHandling.documentIsProtected Then
            documentProtectionHandling.unProtectDocument()
            If documentProtectionHandling.cancel = True Then
                Exit Sub
            End If
        End If

        Dim cc As New ControlCheck
        ' Field entries whose content controls were removed from the document are dropped before
        ' the empty check.
        cc.removeDeletedControls()
        If cc.isEmpty Then
            MsgBox("Nothing To Preview!")
            ' Invalidating makes Office call GetEnable again, which now sees no fields and greys
            ' these buttons out.
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
            Exit Sub
        End If
        cc = Nothing
        buildBox(Globals.ThisAddIn.docArray)
        If documentProtectionHandling.documentIsProtected Then
            documentProtectionHandling.protectDocument()
        End If
        ' Application.Run executes the macro inside the template's own VBA project, which mod1 is
        ' part of.
        Globals.ThisAddIn.Application.Run("mod1.showBox")
    End Sub



    Public Sub helpCmd_Click(ByVal control As IRibbonControl)
        Dim helpForm As New helpText
        helpForm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Same checks and template conversion as newWizard_Click, then the single-field dialog instead
    ''' of the wizard.
    ''' </summary>
    Public Sub newCmd_Click(ByVal control As IRibbonControl)
        If My.Settings.Demo = True And UBound(Globals.ThisAddIn.docArray) >= 4 Then
            MsgBox("Number of fields in Trial version are limited to 4." & vbCrLf & "Buy full version @ www.wordforms.example")
            Exit Sub
        End If

        'Check if there are any documents open, if not create new one
        If Globals.ThisAddIn.Application.Documents.Count = 0 Then
            Globals.ThisAddIn.Application.Documents.Add()
        End If

        'Check protection state
        documentProtectionHandling.getCurrentProtectionState()
        If documentProtectionHandling.documentIsProtected Then
            documentProtectionHandling.unProtectDocument()
            If documentProtectionHandling.cancel Then Exit Sub

        End If

        'Check if document is docInput templates
        If Globals.ThisAddIn.Application.ActiveDocument.SaveFormat <> WdSaveFormat.wdFormatXMLTemplateMacroEnabled Then
            Dim saveDialog As New SaveFileDialog

            With saveDialog
                .DefaultExt = "dotm"
                .FileName = removeExt(Globals.ThisAddIn.Application.ActiveDocument.Name) & ".dotm"
                .Filter = "Word 2007 Macro template (*.dotm)|*.dotm"
                .FilterIndex = 1
                .OverwritePrompt = True
                .Title = "Save docInput template as..."
            End With
            If saveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Globals.ThisAddIn.Application.ActiveDocument.SaveAs(saveDialog.FileName, WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
                subXml.writeToXML()

                On Error Resume Next
                Globals.ThisAddIn.Application.ActiveDocument.Convert()
                Globals.ThisAddIn.Application.ActiveDocument.Save()
            Else
                Exit Sub
            End If
            saveDialog.Dispose()
            saveDialog = Nothing
        End If

        On Error Resume Next
        Dim cLen As Integer
        cLen = Len(Globals.ThisAddIn.Application.ActiveDocument.VBProject.VBComponents.Item("mainFrm").Name)
        On Error GoTo errExit

        If cLen = 0 Then
            vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject
            ' If the userform doesn't already exist, add it
            vbp.VBComponents.Add(vbext_ComponentType.vbext_ct_MSForm).Name = "mainFrm"
        End If

        Dim newfield As New newField
        newfield.ShowDialog()
        newfield = Nothing

        Exit Sub
errExit:
        MsgBox("Error: " & Err.Description)
        Exit Sub
    End Sub




    Public Sub titleCmd_Click(ByVal control As IRibbonControl)
        ' The current form title is handed to the dialog for editing.
        Dim titleForm As New editFormTitle(Globals.ThisAddIn.dlgTitle)
        titleForm.ShowDialog()
    End Sub

    Public Sub testClick(ByVal control As IRibbonControl)
        MsgBox(Globals.ThisAddIn.Application.ActiveDocument.AttachedTemplate.Name)

    End Sub
    ''' <summary>
    ''' Returns True when the active document is a template opened for editing with a custom XML
    ''' part in the "docSpace" namespace, and as a side effect loads its fields into docArray and
    ''' the help text, form title and mandatory message into the add-in globals. Field elements are
    ''' read by walking siblings from the first felt element.
    ''' </summary>
    Public Function isDocInput() As Boolean

        ' The attached template's name equals the document's own name only when the template file
        ' itself is open.
        If Globals.ThisAddIn.Application.ActiveDocument.AttachedTemplate.Name <> Globals.ThisAddIn.Application.ActiveDocument.Name Then

            Return False
        End If

        Dim scNode As CustomXMLNode
        Dim tmpField As Field
        Dim docFelts(0) As Field
        Dim xmlTree As CustomXMLParts

        ' Every part in the namespace is selected, but only the first is read below.
        xmlTree = Globals.ThisAddIn.Application.ActiveDocument.CustomXMLParts.SelectByNamespace("docSpace")


        If xmlTree.Count > 0 Then
            scNode = xmlTree(1).SelectSingleNode("/ns0:docInput[1]/ns0:felt")

            Do

                ' A new Field on every pass keeps each array slot its own object.
                tmpField = New Field
                If scNode Is Nothing Then
                    Exit Do
                End If
                If scNode.HasChildNodes = True Then
                    ' The array grows before it is filled, so the current field lands at UBound -
                    ' 1: the first field goes to index 0 of a two-slot array.
                    ReDim Preserve docFelts(UBound(docFelts) + 1)
                    For a = 1 To scNode.ChildNodes.Count
                        ' Child elements are matched by local name; any other name is ignored, and
                        ' a missing one leaves that Field member unset.
                        Select Case scNode.ChildNodes(a).BaseName
                            Case "caption"
                                tmpField.caption = scNode.ChildNodes(a).Text
                            Case "id"
                                tmpField.id = scNode.ChildNodes(a).Text
                            Case "lines"
                                ' CInt and CBool throw on text that is not a number or a boolean;
                                ' itEnabled swallows such errors.
                                tmpField.lines = CInt(scNode.ChildNodes(a).Text)
                            Case "type"
                                tmpField.type = scNode.ChildNodes(a).Text
                            Case "oblig"
                                tmpField.oblig = CBool(scNode.ChildNodes(a).Text)
                            Case "defaultText"
                                tmpField.defaultText = scNode.ChildNodes(a).Text
                        End Select

                    Next

                    docFelts(UBound(docFelts) - 1) = tmpField

                End If
                ' The walk ends after the last sibling element.
                If scNode.NextSibling Is Nothing Then Exit Do

                scNode = scNode.NextSibling
                tmpField = Nothing

            Loop

            scNode = xmlTree(1).SelectSingleNode("/ns0:docInput[1]/ns0:helpText[1]")
            ' The help title is the first attribute of helpText (the collection is 1-based), and
            ' its text is the help body.
            Globals.ThisAddIn.helpTitle = scNode.Attributes(1).Text
            Globals.ThisAddIn.helpText = scNode.Text


            scNode = xmlTree(1).SelectSingleNode("/ns0:docInput[1]/ns0:formTitle[1]")
            Globals.ThisAddIn.dlgTitle = scNode.Text

            scNode = xmlTree(1).SelectSingleNode("/ns0:docInput[1]/ns0:mandatoryMessage[1]")
            ' An empty mandatoryMessage element falls back to a default message.
            If scNode.Text = "" Then
                Globals.ThisAddIn.mandatoryStr = "Please fill out all mandatory fields (caption in bold)"
            Else
                Globals.ThisAddIn.mandatoryStr = scNode.Text
            End If

            scNode = Nothing


            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")

            ' The loop leaves the last slot empty: it stays as docArray's spare slot.
            If docFelts.Length > 1 Then
                ' The spare slot is set to Nothing explicitly before the array becomes docArray.
                docFelts(UBound(docFelts)) = Nothing
                Globals.ThisAddIn.docArray = docFelts
                ' Rows read from the help text, title and mandatory message elements have no
                ' content control: dropped.
                Dim ck As New ControlCheck
                ck.removeDeletedControls()
            Else
                ' No field was found, so state is reset to "no fields".
                ReDim Globals.ThisAddIn.docArray(0)
            End If


            Return True
        Else
            Return False
        End If

    End Function


    Public Sub saveCmd_Click(ByVal control As IRibbonControl)
        ' The control Id is passed on so that saveDoc shows the save dialog only for saveCmd.
        saveDoc(control.Id, Globals.ThisAddIn.docArray)
    End Sub
    ''' <summary>
    ''' Opens the reference-field dialog once at least one field remains after pruning.
    ''' </summary>
    Public Sub newRef_Click(ByVal control As IRibbonControl)
        Dim ck As New ControlCheck
        ck.removeDeletedControls()
        If ck.isEmpty Then
            MsgBox("No fields to reference!")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
            Exit Sub
        End If
        ck = Nothing

        Dim newRefForm As New newReferenceField

        newRefForm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Makes the template ready for use: rebuilds mainFrm, makes the template show it on
    ''' Document_New, swaps the preview OK handler for one that calls mod1.OK_Click, then closes
    ''' designer windows, re-protects and, for saveCmd, saves as .dotm.
    ''' </summary>
    Public Sub saveDoc(ByVal id As String, ByVal tmpArray() As Field)
        Dim unprotected As Boolean = False
        documentProtectionHandling.getCurrentProtectionState()
        If documentProtectionHandling.documentIsProtected Then
            ' Remembers whether this call removed protection, so that only then is it restored.
            unprotected = True
            documentProtectionHandling.unProtectDocument()
            If documentProtectionHandling.cancel Then Exit Sub
        End If

        Dim vbp As VBProject
        vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject

        Dim initCodeModule As CodeModule
        Dim linePos As Long
        Dim eventLine As String
        Dim tmpLines(2) As String
        Dim vbLines(3) As String

        ' Assigned first, because ControlCheck and generateCode read docArray while buildBox reads
        ' the parameter, and both must see the same array.
        Globals.ThisAddIn.docArray = tmpArray

        ' Only the spare slot is present, so there is nothing to build; only the ribbon state is
        ' refreshed.
        If UBound(tmpArray) < 1 Then

            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
            Exit Sub
        End If
        Dim ck As New ControlCheck
        Dim cLen As Integer
        ck.removeDeletedControls()
        If ck.isEmpty Then
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
            Exit Sub
        End If
        ck = Nothing


        Call buildBox(tmpArray)
        ' From here on, errors while editing the VBA project are skipped and the method carries
        ' on.
        On Error Resume Next

        cLen = Len(vbp.VBComponents.Item("mainFrm").Name)
        If cLen <> 0 Then
            ' Document_New runs when a new document is created from the template, so filling in
            ' the form starts at once.
            tmpLines(0) = "Private Sub Document_New()" & vbCr
            tmpLines(1) = " mainFrm.Show" & vbCr
            tmpLines(2) = "End Sub" & vbCr
            initCodeModule = vbp.VBComponents.Item("ThisDocument").CodeModule
            With initCodeModule
                ' The whole ThisDocument module is replaced by these three lines.
                .DeleteLines(1, .CountOfLines)
            End With


            With initCodeModule
                linePos = .CountOfLines + 1
                For Each eventLine In tmpLines
                    initCodeModule.InsertLines(linePos, eventLine)
                    linePos = linePos + 1

                Next
            End With
            initCodeModule = vbp.VBComponents.Item("mainFrm").CodeModule

            With initCodeModule
                ' Code module lines are 1-based; the three-line preview handler buildBox appended
                ' is deleted at its first match.
                For x = 1 To .CountOfLines
                    If initCodeModule.Lines(x, 1) = "Private Sub cmdOK_Click()" Then
                        .DeleteLines(x, 3)
                        Exit For
                    End If
                Next

            End With

            ' Shrinks the array to three entries, so exactly the three handler lines are written.
            ReDim vbLines(2)
            vbLines(0) = "Private Sub cmdOK_Click()" & vbCr
            vbLines(1) = "    Call mod1.OK_Click" & vbCr
            vbLines(2) = "End Sub" & vbCr

            initCodeModule = vbp.VBComponents.Item("mainFrm").CodeModule

            With initCodeModule
                linePos = .CountOfLines + 1
                For Each eventLine In vbLines
                    initCodeModule.InsertLines(linePos, eventLine)
                    linePos = linePos + 1
                Next
            End With
        End If

        If id = "saveCmd" Then
            Dim saveDialog As New SaveFileDialog
            With saveDialog
                .DefaultExt = "dotm"
                .FileName = removeExt(Globals.ThisAddIn.Application.ActiveDocument.Name) & ".dotm"
                .Filter = "Word 2007 Macro template (*.dotm)|*.dotm"
                .FilterIndex = 1
                .OverwritePrompt = True
                .Title = "Save .docInput template as..."
            End With
            If saveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Designer windows are closed before the template is saved.
                CloseDesignWindows()
                If unprotected Then
                    documentProtectionHandling.protectDocument()
                End If

                ReDim tmpArray(0)
                Globals.ThisAddIn.Application.ActiveDocument.SaveAs(saveDialog.FileName, WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
            End If
            saveDialog.Dispose()
            saveDialog = Nothing
        Else
            ' Any other caller gets the same closing and re-protection but no save.
            CloseDesignWindows()
            If unprotected Then
                documentProtectionHandling.protectDocument()
            End If
            ReDim tmpArray(0)
        End If
    End Sub

    ''' <summary>
    ''' Keeps asking for a template until one passes isDocInput or the user cancels.
    ''' </summary>
    Public Sub openCmd_Click(ByVal control As IRibbonControl)
        Dim openFileDialog As New System.Windows.Forms.OpenFileDialog()
        Do
            With openFileDialog
                .FilterIndex = 1
                .Filter = ".docInput Word 2007 Template (*.dotm)|*.dotm"
            End With
            If openFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Try
                    Globals.ThisAddIn.Application.Documents.Open(openFileDialog.FileName)
                Catch ex As Exception
                    ' Nothing was opened: the active document is another one, so choose again.
                    MsgBox(ex.Message)
                    Continue Do
                End Try
                ' isDocInput also loads the template's fields, so nothing else is needed after a
                ' match.
                If isDocInput() Then
                    Exit Sub
                Else
                    ' A file that is not a form template is closed again before the user is asked
                    ' to choose another.
                    Globals.ThisAddIn.Application.ActiveDocument.Close()
                    MsgBox(openFileDialog.FileName & " is not a .docInput template, please choose a different file!")
                End If
            Else
                Exit Do
            End If
        Loop
    End Sub


    ''' <summary>
    ''' Opens the field editor once at least one field remains after pruning.
    ''' </summary>
    Public Sub editCmd_Click(ByVal control As IRibbonControl)
        Dim ck As New ControlCheck
        ck.removeDeletedControls()
        If ck.isEmpty Then
            MsgBox("Nothing to edit!")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
            Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")


            Exit Sub
        End If
        ck = Nothing
        Dim fieldForm As New FieldFrm()
        fieldForm.ShowDialog()


    End Sub
    Public Sub about_Click(ByVal control As IRibbonControl)
        Dim aForm As New aboutDoc
        aForm.ShowDialog()

    End Sub
    ''' <summary>
    ''' Downloads the update descriptor, compares its currentVersion with the add-in's version, and
    ''' if it is newer downloads the package, unzips it into a temp folder, writes and runs a batch
    ''' file that starts Setup.exe, then deletes the folder.
    ''' </summary>
    Public Sub updates_Click(ByVal control As IRibbonControl)
        Dim xmlString, cVersion As String
        Try
            ' getXMLString turns a download failure into the text "null" instead of throwing.
            xmlString = getXMLString("http://www.wordforms.example/update.xml")
            cVersion = getXMLElementFromString("currentVersion", xmlString)
        Catch ex As Exception
            MsgBox("Unable to recieve update information. Please try again later", vbInformation)
            Exit Sub
        End Try

        ' "null" is the sentinel getXMLElementFromString returns when there is no currentVersion
        ' element; then nothing is reported.
        If cVersion <> "null" Then
            ' The value must be in dotted-number form such as "2.1.0", or the Version constructor
            ' throws.
            Dim newVers As New Version(cVersion)

            If My.Application.Info.Version.CompareTo(newVers) < 0 Then
                ' The same base path is used for the zip file (with ".zip" added) and for the
                ' folder it is extracted into.
                Dim tmpStr As String = Path.GetTempPath & "docInput" & cVersion
                If MsgBox("A new version of .docInput is available, download now?", vbOKCancel) = MsgBoxResult.Ok Then
                    Try
                        ' The download path is joined to the server base from the url element of
                        ' the same descriptor.
                        Dim downloadLink As String = "http://www.wordforms.example/" & getXMLElementFromString("url", xmlString)

                        Dim updateForm As New updateForm(tmpStr & ".zip")
                        ' A download that does not return True ends the update without a further
                        ' message.
                        If Not updateForm.downloadWithProgress(downloadLink) = True Then
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MsgBox("An error occured while downloading update, please try again.", vbCritical)
                        Exit Sub

                    End Try

                    'Unzip files
                    Try
                        zip.ExtractArchive(tmpStr & ".zip", tmpStr)
                    Catch a As Exception
                        System.Windows.Forms.MessageBox.Show(a.Message)
                        Exit Sub
                    End Try
                    'Creates new batchfile that runs the setup program
                    Try
                        Dim writer As StreamWriter = New StreamWriter(tmpStr & "/docInput.bat")
                        writer.WriteLine("@echo off")
                        writer.WriteLine("echo Launching .docInput setup...")
                        ' The batch file changes into the extracted folder so that Setup.exe is
                        ' found there.
                        writer.WriteLine("cd " + tmpStr)
                        writer.WriteLine("Setup.exe")
                        writer.Close()
                    Catch a As Exception
                        System.Windows.Forms.MessageBox.Show(a.Message + If(a.InnerException Is Nothing, "", a.InnerException.ToString))
                        Exit Sub
                    End Try
                    'Run batch file to install update
                    Try
                        Dim procN As New Process
                        procN.StartInfo.FileName = tmpStr & "/docInput.bat"
                        procN.StartInfo.WindowStyle = ProcessWindowStyle.Minimized

                        procN.Start()
                        ' Blocks this callback until the batch process exits, so the folder is
                        ' deleted only afterwards.
                        procN.WaitForExit()
                        procN.Close()
                    Catch a As Exception
                        System.Windows.Forms.MessageBox.Show(a.Message + If(a.InnerException Is Nothing, "", a.InnerException.ToString))
                        Exit Sub
                    End Try
                    Try
                        If Directory.Exists(tmpStr) Then
                            Directory.Delete(tmpStr, True)
                        End If
                    Catch a As Exception
                        System.Windows.Forms.MessageBox.Show(a.Message + If(a.InnerException Is Nothing, "", a.InnerException.ToString))
                    End Try
                End If
            Else
                MsgBox("No available update found", vbInformation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans the XML as a stream and returns the text of the first element whose qualified name
    ''' equals the name given (case-sensitive), or "null" when none matches. Text that is not
    ''' well-formed makes Read throw.
    ''' </summary>
    Public Function getXMLElementFromString(ByVal name As String, ByVal xmlString As String) As String
        Dim stringReader = New StringReader(xmlString)
        Dim Reader As XmlTextReader = New XmlTextReader(stringReader)
        ' With no resolver, no external DTDs or entities are fetched while parsing.
        Reader.XmlResolver = Nothing
        Do While (Reader.Read())
            Select Case Reader.NodeType
                Case XmlNodeType.Element
                    If Reader.Name = name Then

                        Return Reader.ReadString()
                    End If
            End Select

        Loop
        stringReader = Nothing

        Return "null"
    End Function
    'Gets updateinfo from server
    Public Function getXMLString(ByVal url As String) As String
        ' Any download failure returns the same "null" sentinel the element lookup uses.
        Dim client As New Net.WebClient()
        Try
            Return client.DownloadString(url)
        Catch ex As Exception
            Return "null"
        End Try


    End Function



    Public Sub closeCmd_Click(ByVal control As IRibbonControl)
        On Error Resume Next

        ' Marking the document as saved makes Close discard changes without prompting; On Error
        ' Resume Next lets the state reset below run even when no document is open.
        Globals.ThisAddIn.Application.ActiveDocument.Saved = True
        Globals.ThisAddIn.Application.ActiveDocument.Close()
        ' Nothing of the closed template carries over.
        ReDim Globals.ThisAddIn.docArray(0)
        Globals.ThisAddIn.dlgTitle = ""
        Globals.ThisAddIn.helpTitle = ""
        Globals.ThisAddIn.helpText = ""
        Globals.ThisAddIn.mandatoryStr = ""
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
    End Sub
    ''' <summary>
    ''' Always returns True; it is used for its side effect: when a document is open it re-reads it
    ''' through isDocInput, so that docArray and the globals follow the active template. Any error
    ''' in doing so is swallowed.
    ''' </summary>
    Public Function itEnabled(ByVal control As IRibbonControl) As Boolean

        Try
            If Globals.ThisAddIn.Application.Documents.Count > 0 Then
                vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject

                isDocInput()
            End If
        Catch ex As Exception

        End Try
        Return True

    End Function
    ''' <summary>
    ''' Enables a control only when at least one real field exists (UBound &gt;= 1 because of the
    ''' spare slot) and a document is open.
    ''' </summary>
    Public Function GetEnable(ByVal control As IRibbonControl) As Boolean

        If UBound(Globals.ThisAddIn.docArray) < 1 Then
            Return False
        End If
        If Globals.ThisAddIn.Application.Documents.Count < 1 Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Maps ribbon control ids to embedded images; Group1 shares the new-field icon, and any other
    ''' id gets Nothing, which shows no image.
    ''' </summary>
    Public Function GetImage(ByVal control As IRibbonControl) As stdole.IPictureDisp
        Select Case control.Id
            Case "openCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._1_open)
            Case "saveCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._2_save)
            Case "previewCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._3_preview)
            Case "newCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._4_newField)
            Case "editCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._5_editFields)
            Case "Button2"
                Return PictureConverter.IconToPictureDisp(My.Resources._6_title)
            Case "helpCmd"
                Return PictureConverter.IconToPictureDisp(My.Resources._7_helpText)
            Case "about"
                Return PictureConverter.IconToPictureDisp(My.Resources._8_about)
            Case "Group1"
                Return PictureConverter.IconToPictureDisp(My.Resources._4_newField)
            Case "newCmdWizard"
                ' The wizard resource is a bitmap image rather than an icon, so it goes through
                ' ImageToPictureDisp.
                Return PictureConverter.ImageToPictureDisp(My.Resources.wizard)
        End Select

        Return Nothing

    End Function

    ''' <summary>
    ''' Replaces mainFrm's whole code module with a generated Userform_Initialize, then appends
    ''' Enter/Exit handler pairs for each multi-line field index in mLines, whose last slot is
    ''' spare.
    ''' </summary>
    Private Sub generateCode(ByVal mLines() As Integer, ByRef prosjekt As VBProject)
        Dim docCode As CodeModule
        Dim tmpString, Linje As String
        Dim linePos As Long
        Dim tmpLines(11) As String
        Dim dateLines(0) As Integer

        Dim totalLines As Integer
        For a = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            totalLines = totalLines + Globals.ThisAddIn.docArray(a).lines
            If Globals.ThisAddIn.docArray(a).type = "date" Then
                dateLines(UBound(dateLines)) = a
                ReDim Preserve dateLines(UBound(dateLines) + 1)

            End If

        Next

        ' The form is 264 wide without the help frame and 394 with it.
        If Globals.ThisAddIn.helpText = "" Then
            tmpString = "264.0"
        Else
            tmpString = "394.0"
        End If

        ' Source of Userform_Initialize: it sizes the form from cmdOK's position, sets the
        ' caption, calls mod1.initLists, sets focus, and stores the mandatory message, whose line
        ' breaks are replaced by spaces because a VBA string literal must stay on one line.
        tmpLines(0) = "Public mandatoryStr as String"
        tmpLines(1) = "Sub Userform_Initialize()"
        tmpLines(2) = " mainFrm.Height = cmdOK.top + 48"
        tmpLines(3) = " mainFrm.Width = " & tmpString
        If My.Settings.Demo = True Then
            ' Quotes in the title are doubled for the VBA literal: a title He said "Hi" becomes
            ' "He said ""Hi""".
            tmpLines(4) = " mainFrm.Caption = """ & Replace(Globals.ThisAddIn.dlgTitle, """", """""") & " [Unregistered version]"""
        Else
            tmpLines(4) = " mainFrm.Caption = """ & Replace(Globals.ThisAddIn.dlgTitle, """", """""") & """"
        End If

        tmpLines(5) = " mod1.initLists"
        ' Errors are ignored from here on, so the help-text SetFocus lines do nothing harmful when
        ' there is no help frame.
        tmpLines(6) = "On Error Resume Next"
        tmpLines(7) = "If Len(mainFrm.Controls(""txtHelpText"").Name) > 0 Then txtHelpText.SetFocus"

        tmpLines(8) = "txtHelpText.SelStart = 0"
        ' tf0 gets focus last, so the form opens on the first field after the help box has
        ' scrolled to its start.
        tmpLines(9) = "tf0.SetFocus" & vbCr
        ' A quote is doubled, as a VBA string literal needs.
        tmpLines(10) = "mandatoryStr = """ & Replace(Replace(Replace(Replace(Globals.ThisAddIn.mandatoryStr, vbCrLf, " "), vbCr, " "), vbLf, " "), """", """""") & """"

        tmpLines(11) = "End Sub"

        docCode = prosjekt.VBComponents.Item("mainFrm").CodeModule

        With docCode
            ' Everything in the module goes, so buildBox appends the preview handlers only after
            ' this call.
            .DeleteLines(1, .CountOfLines)
        End With
        With docCode
            linePos = .CountOfLines + 1

            For Each Linje In tmpLines
                docCode.InsertLines(linePos, Linje)
                linePos = linePos + 1
            Next
        End With

        ReDim tmpLines(5)

        ' For mLines {2, 5, spare} handlers are written for tf2 and tf5 only.
        For i = 0 To UBound(mLines) - 1
            tmpLines(0) = "Private Sub tf" & mLines(i) & "_Enter()" & vbCr
            ' While a multi-line box has focus, OK stops being the default button, so Enter adds a
            ' new line; on exit OK becomes the default again.
            tmpLines(1) = "cmdOK.Default = False" & vbCr
            tmpLines(2) = "End Sub" & vbCr

            tmpLines(3) = "Private Sub tf" & mLines(i) & "_Exit(ByVal Cancel As MSForms.ReturnBoolean)" & vbCr
            tmpLines(4) = "cmdOK.Default = True" & vbCr
            tmpLines(5) = "End Sub" & vbCr

            With docCode
                linePos = .CountOfLines + 1

                For Each Linje In tmpLines
                    docCode.InsertLines(linePos, Linje)
                    linePos = linePos + 1
                Next
            End With

        Next


    End Sub
    ' Sub som oppdaterer feltarray i addIn
    Public Sub updateArray(ByVal fArray As String())
        ' The class field now refers to the caller's array.
        feltArray = fArray
    End Sub
    ''' <summary>
    ''' Closes every open designer window in the active document's VBA project.
    ''' </summary>
    Public Sub CloseDesignWindows()

        ' Errors are skipped, so one component that fails does not stop the loop.
        On Error Resume Next
        Dim comp As Object
        Dim i As Long
        Dim vbp As VBProject
        vbp = Globals.ThisAddIn.Application.ActiveDocument.VBProject
        'Lukker alle designvinduer

        For i = 1 To vbp.VBComponents.Count
            ' Components are indexed from 1; with an Object variable, HasOpenDesigner and
            ' DesignerWindow are resolved at run time.
            comp = vbp.VBComponents.Item(i)
            If comp.HasOpenDesigner Then
                comp.DesignerWindow.Close()

            End If
        Next i
        vbp = Nothing

    End Sub
    ''' <summary>
    ''' Escapes ampersands only when the title contains " &amp; " with spaces; then every &amp; is
    ''' escaped: "A &amp; B&amp;C" becomes "A &amp;amp; B&amp;amp;C", while "A&amp;B" is returned
    ''' unchanged.
    ''' </summary>
    Public Function replaceSpecialCharacters(ByVal title As String) As String
        If InStr(title, " & ") Then
            title = Replace(title, "&", "&amp;")
            Return title
        End If
        Return title
    End Function
    ''' <summary>
    ''' Cuts the name at its first dot: "my.report.docx" gives "my", and a name without a dot is
    ''' returned whole.
    ''' </summary>
    Private Function removeExt(ByVal filNavn As String) As String
        If InStr(filNavn, ".") Then
            Return Left(filNavn, InStr(filNavn, ".") - 1)
        End If
        Return filNavn
    End Function
    ''' <summary>
    ''' Finds the manifest resource by name, ignoring case, and returns its whole text, or Nothing
    ''' when no resource matches.
    ''' </summary>
    Private Shared Function GetResourceText(ByVal resourceName As String) As String
        Dim asm As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
        Dim resourceNames() As String = asm.GetManifestResourceNames()
        For i As Integer = 0 To resourceNames.Length - 1
            If String.Compare(resourceName, resourceNames(i), StringComparison.OrdinalIgnoreCase) = 0 Then
                Using resourceReader As IO.StreamReader = New IO.StreamReader(asm.GetManifestResourceStream(resourceNames(i)))
                    If resourceReader IsNot Nothing Then
                        Return resourceReader.ReadToEnd()
                    End If
                End Using
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Rounds up when there is a fractional part: 2.3 gives 3, while 4.0 is returned as 4.
    ''' </summary>
    Private Function fRoundUp(ByVal num As Single) As Integer
        ' A nonzero fraction converts to True in this test.
        If num - Fix(num) Then
            fRoundUp = Fix(num) + 1
        Else
            fRoundUp = num
        End If
    End Function
End Class
