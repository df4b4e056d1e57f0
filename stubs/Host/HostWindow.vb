' Stand-in for Word as the program that loads the add-in, which is not rebuilt: one window that
' creates the Word stand-in and the add-in, shows a button for each button of the add-in's ribbon
' and calls the ribbon's callbacks as Office would, and shows the active document as text.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Microsoft.Vbe.Interop
Imports Word = Microsoft.Office.Interop.Word

Public Class HostWindow
    Inherits Form
    Implements IRibbonUI

    Private ReadOnly word As New Word.Application()
    Private ReadOnly addIn As docI.ThisAddIn
    Private ReadOnly ribbon As IRibbonExtensibility
    Private ReadOnly buttons As New Dictionary(Of String, Button)
    Private ReadOnly documentView As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                                                       .WordWrap = False, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9)}

    Public Shared Sub Main()
        ' Word shows an exception that escapes a handler of an add-in dialog and lets the user go on;
        ' with no handler here, Mono closes every window and the process hangs.
        AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, "Word (stand-in)")
        Application.Run(New HostWindow())
    End Sub

    Public Sub New()
        Text = "Word (stand-in)"
        Size = New Size(1000, 700)
        addIn = New docI.ThisAddIn(word)
        ribbon = addIn.CreateRibbonExtensibilityObject()
        Dim customUI As XElement = XElement.Parse(ribbon.GetCustomUI("Microsoft.Word.Document"))
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        For Each definition In customUI.Descendants(customUI.Name.Namespace + "button")
            Dim button As New Button With {.Name = definition.@id, .Text = definition.@label, .Tag = definition,
                                           .AutoSize = True, .TextImageRelation = TextImageRelation.ImageAboveText}
            AddHandler button.Click, AddressOf buttonClick
            buttons.Add(button.Name, button)
            bar.Controls.Add(button)
        Next
        Controls.Add(documentView)
        Controls.Add(bar)
        word.Documents.Add()
        CallByName(ribbon, customUI.@onLoad, CallType.Method, Me)
        Invalidate()
        showDocument()
    End Sub

    ''' <summary>Asks the ribbon again for each button's picture and state, as Office does.</summary>
    Public Overloads Sub Invalidate() Implements IRibbonUI.Invalidate
        For Each id In buttons.Keys
            refresh(id)
        Next
    End Sub

    ''' <summary>As in Office, the ribbon asks again once the running callback has returned.</summary>
    Public Sub InvalidateControl(ByVal ControlID As String) Implements IRibbonUI.InvalidateControl
        BeginInvoke(New Action(Of String)(AddressOf refresh), ControlID)
    End Sub

    Private Sub refresh(ByVal ControlID As String)
        Dim button As Button = Nothing
        If Not buttons.TryGetValue(ControlID, button) Then Exit Sub
        Dim definition As XElement = button.Tag
        If definition.@getImage <> "" Then
            Dim picture As stdole.StdPicture = callBack(definition.@getImage, ControlID)
            button.Image = If(picture Is Nothing, Nothing, picture.Image)
        End If
        If definition.@getEnabled <> "" Then button.Enabled = callBack(definition.@getEnabled, ControlID)
    End Sub

    Private Function callBack(ByVal name As String, ByVal id As String) As Object
        Return CallByName(ribbon, name, CallType.Method, New RibbonControl(id))
    End Function

    Private Sub buttonClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As Button = sender
        Try
            callBack(CType(button.Tag, XElement).@onAction, button.Name)
        Catch ex As Exception
            MessageBox.Show(ex.GetBaseException().Message, button.Text)
        End Try
        showDocument()
    End Sub

    ''' <summary>Writes the active document out as text: content controls, XML parts and VBA project.</summary>
    Private Sub showDocument()
        Dim view As New List(Of String)
        If word.Documents.Count = 0 Then
            view.Add("(no document open)")
        Else
            Dim doc As Word.Document = word.ActiveDocument
            view.Add(String.Format("Document: {0}   format: {1}   protection: {2}   template: {3}", doc.Name, doc.SaveFormat, doc.ProtectionType, doc.AttachedTemplate.Name))
            view.Add("Text: " & doc.Content.Text)
            view.Add("")
            view.Add("Content controls:")
            For Each control As Word.ContentControl In doc.ContentControls
                view.Add(String.Format("  [{0}] ""{1}"" id={2} tag={3} multiLine={4} dateFormat={5} dateLocale={6} entries: {7}",
                                       control.Type, control.Title, control.ID, control.Tag, control.MultiLine, control.DateDisplayFormat, control.DateDisplayLocale,
                                       String.Join(" | ", From entry As Word.ContentControlListEntry In control.DropdownListEntries Select entry.Text)))
            Next
            view.Add(String.Format("  cursor inside: {0}", If(doc.ActiveWindow.Selection.ParentContentControl Is Nothing, "-", doc.ActiveWindow.Selection.ParentContentControl.Title)))
            view.Add("")
            view.Add("Custom XML parts:")
            For Each part As CustomXMLPart In doc.CustomXMLParts
                view.Add("  " & part.XML)
            Next
            view.Add("")
            view.Add("VBA project:")
            For Each component As VBComponent In doc.VBProject.VBComponents
                view.Add(String.Format("  {0} ({1})", component.Name, component.Type))
                If component.Designer IsNot Nothing Then
                    For Each control As Forms.Control In component.Designer.Controls
                        view.Add(String.Format("    control {0} {1} top={2} left={3} width={4} height={5} caption=""{6}"" text=""{7}"" tag={8} bold={9} multiLine={10}",
                                               control.ProgID, control.Name, control.Top, control.Left, control.Width, control.Height,
                                               control.Caption, control.Text, control.Tag, control.Font.Bold, control.MultiLine))
                    Next
                End If
                For line As Integer = 1 To component.CodeModule.CountOfLines
                    view.Add("    | " & component.CodeModule.Lines(line, 1))
                Next
            Next
        End If
        documentView.Lines = view.ToArray()
        documentView.Select(0, 0)
    End Sub

    Private Class RibbonControl
        Implements IRibbonControl

        Public Sub New(ByVal id As String)
            Me.Id = id
        End Sub

        Public ReadOnly Property Id As String Implements IRibbonControl.Id
    End Class
End Class
