' Stand-in for Word's object model (Microsoft.Office.Interop.Word), which no registry serves. Word is
' the host program and is not rebuilt: this keeps each document in memory (its text with content
' controls, its custom XML parts, protection and VBA project) and saves it to a file in its own plain
' XML form, so that a template saved can be opened again. It lays out nothing and runs no VBA.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Microsoft.Vbe.Interop

Namespace Microsoft.Office.Interop.Word

    Public Enum WdSaveFormat
        wdFormatXMLDocument = 12
        wdFormatXMLTemplateMacroEnabled = 15
    End Enum

    Public Enum WdProtectionType
        wdNoProtection = -1
        wdAllowOnlyFormFields = 2
    End Enum

    Public Enum WdContentControlType
        wdContentControlText = 1
        wdContentControlDropdownList = 4
        wdContentControlDate = 6
    End Enum

    Public Enum WdUnits
        wdCharacter = 1
    End Enum

    Public Enum WdViewType
        wdPrintView = 3
    End Enum

    Public Class Application
        Public ReadOnly Property Documents As New Documents()

        Public ReadOnly Property ActiveDocument As Document
            Get
                If Documents.Active Is Nothing Then Throw New COMException("This command is not available because no document is open.", &H800A1098)
                Return Documents.Active
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveDocument.ActiveWindow
            End Get
        End Property

        ''' <summary>
        ''' Looks for "Sub Name" in the module that MacroName ("Module.Name") gives, in the active
        ''' document's VBA project; raises Word's error when it is not there. The macro is not run.
        ''' </summary>
        Public Function Run(ByVal MacroName As String) As Object
            Dim names() As String = MacroName.Split("."c)
            Dim code As CodeModule = ActiveDocument.VBProject.VBComponents.Item(names(0)).CodeModule
            Dim subLine As New Regex("^\s*(Public\s+|Private\s+)?Sub\s+" & Regex.Escape(names(1)) & "\s*\(", RegexOptions.IgnoreCase)
            For line As Integer = 1 To code.CountOfLines
                If subLine.IsMatch(code.Lines(line, 1)) Then Return Nothing
            Next
            Throw New COMException("Unable to run the specified macro", &H80020003)
        End Function
    End Class

    Public Class Documents
        Implements IEnumerable

        Private ReadOnly list As New List(Of Document)
        Private created As Integer
        Friend Active As Document

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Function Add() As Document
            created += 1
            Return Activate(New Document(Me, "Document" & created))
        End Function

        ''' <summary>
        ''' Opens a file saved by this stand-in; any other file opens as a document holding its text.
        ''' </summary>
        Public Function Open(ByVal FileName As String) As Document
            Dim doc As New Document(Me, Path.GetFileName(FileName))
            doc.Load(Path.GetFullPath(FileName))
            Return Activate(doc)
        End Function

        Private Function Activate(ByVal doc As Document) As Document
            list.Add(doc)
            Active = doc
            Return doc
        End Function

        Friend Sub Remove(ByVal doc As Document)
            list.Remove(doc)
            Active = list.LastOrDefault()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Document
        Friend Const ControlStart As Char = ChrW(&HE000)
        Friend Const ControlEnd As Char = ChrW(&HE001)

        Private ReadOnly owner As Documents
        Private fullName As String
        Private password As String = ""
        ''' <summary>The text; ControlStart and ControlEnd mark where each content control lies.</summary>
        Friend body As String = ""
        ''' <summary>The content controls in the order of their marks in body.</summary>
        Friend ReadOnly controlList As New List(Of ContentControl)

        Friend Sub New(ByVal owner As Documents, ByVal name As String)
            Me.owner = owner
            Me.Name = name
            ActiveWindow = New Window(Me)
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property SaveFormat As WdSaveFormat = WdSaveFormat.wdFormatXMLDocument
        Public Property Saved As Boolean
        Public ReadOnly Property ProtectionType As WdProtectionType = WdProtectionType.wdNoProtection
        Public ReadOnly Property CustomXMLParts As New CustomXMLParts()
        Public ReadOnly Property VBProject As New VBProject()
        Public ReadOnly Property ActiveWindow As Window

        Public ReadOnly Property ContentControls As ContentControls
            Get
                Return New ContentControls(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Content As Range
            Get
                Return New Range(Me, 0, body.Length)
            End Get
        End Property

        ''' <summary>A macro template is its own template; any other document is based on Normal.dotm.</summary>
        Public ReadOnly Property AttachedTemplate As Template
            Get
                Return New Template(If(SaveFormat = WdSaveFormat.wdFormatXMLTemplateMacroEnabled, Name, "Normal.dotm"))
            End Get
        End Property

        Public ReadOnly Property WordOpenXML As String
            Get
                Return ToXml().ToString()
            End Get
        End Property

        Public Sub SaveAs(ByVal FileName As String, ByVal FileFormat As WdSaveFormat)
            fullName = Path.GetFullPath(FileName)
            _Name = Path.GetFileName(fullName)
            _SaveFormat = FileFormat
            Save()
        End Sub

        Public Sub Save()
            ToXml().Save(fullName)
            Saved = True
        End Sub

        ''' <summary>Brings the document to the current file format, which it then has yet to be saved in.</summary>
        Public Sub Convert()
            Saved = False
        End Sub

        Public Sub Close()
            owner.Remove(Me)
        End Sub

        Public Sub Protect(ByVal Type As WdProtectionType, Optional ByVal NoReset As Object = Nothing, Optional ByVal Password As Object = Nothing)
            _ProtectionType = Type
            Me.password = CStr(Password)
        End Sub

        ''' <summary>A wrong password raises Word's error 5485.</summary>
        Public Sub Unprotect(Optional ByVal Password As Object = Nothing)
            If CStr(Password) <> Me.password Then Throw New COMException("The password is incorrect.", &H800A156D)
            _ProtectionType = WdProtectionType.wdNoProtection
        End Sub

        ''' <summary>Where the content of a control lies in body: after its start mark, before its end mark.</summary>
        Friend Sub Bounds(ByVal control As ContentControl, ByRef first As Integer, ByRef last As Integer)
            Dim n As Integer = controlList.IndexOf(control)
            first = -1
            For i As Integer = 0 To n
                first = body.IndexOf(ControlStart, first + 1)
            Next
            Dim depth As Integer = 0
            For last = first + 1 To body.Length - 1
                If body(last) = ControlStart Then depth += 1
                If body(last) = ControlEnd Then
                    If depth = 0 Then Exit For
                    depth -= 1
                End If
            Next
            first += 1
        End Sub

        ''' <summary>The innermost content control whose content holds the text from first to last.</summary>
        Friend Function ControlAround(ByVal first As Integer, ByVal last As Integer) As ContentControl
            Dim around As ContentControl = Nothing
            For Each control In controlList
                Dim s, e As Integer
                Bounds(control, s, e)
                If s <= first AndAlso last <= e Then around = control
            Next
            Return around
        End Function

        ''' <summary>Puts a new control around the text from first to last and the cursor inside it.</summary>
        Friend Function InsertControl(ByVal control As ContentControl, ByVal first As Integer, ByVal last As Integer) As ContentControl
            controlList.Insert(body.Substring(0, first).Count(Function(c) c = ControlStart), control)
            body = body.Insert(last, ControlEnd).Insert(first, ControlStart)
            ActiveWindow.Selection.SetRange(first + 1, first + 1)
            Return control
        End Function

        ''' <summary>Removes the text from first to last with the controls that start in it.</summary>
        Friend Sub Delete(ByVal first As Integer, ByVal last As Integer)
            controlList.RemoveRange(body.Substring(0, first).Count(Function(c) c = ControlStart), body.Substring(first, last - first).Count(Function(c) c = ControlStart))
            body = body.Remove(first, last - first)
            With ActiveWindow.Selection
                .SetRange(Moved(.Start, first, last), Moved(.End, first, last))
            End With
        End Sub

        Private Shared Function Moved(ByVal position As Integer, ByVal first As Integer, ByVal last As Integer) As Integer
            If position >= last Then Return position - (last - first)
            Return Math.Min(position, first)
        End Function

        Private Shared ReadOnly ids As New Random()

        Friend Function NewControlId() As String
            Dim id As String
            Do
                id = ids.Next(1, Integer.MaxValue).ToString()
            Loop While controlList.Exists(Function(c) c.ID = id)
            Return id
        End Function

        Private Function ToXml() As XElement
            Return <document format=<%= CInt(SaveFormat) %> protection=<%= CInt(ProtectionType) %> password=<%= password %>>
                       <body><%= body %></body>
                       <%= controlList.Select(Function(control) control.ToXml()) %>
                       <%= From part As CustomXMLPart In CustomXMLParts Select <customXmlPart><%= part.XML %></customXmlPart> %>
                       <%= From comp As VBComponent In VBProject.VBComponents Select ComponentToXml(comp) %>
                   </document>
        End Function

        Private Shared Function ComponentToXml(ByVal comp As VBComponent) As XElement
            Dim element = <vbComponent name=<%= comp.Name %> type=<%= CInt(comp.Type) %>>
                              <%= From line In comp.CodeModule.codeLines Select <line><%= line %></line> %>
                          </vbComponent>
            If comp.Designer IsNot Nothing Then
                For Each control As Forms.Control In comp.Designer.Controls
                    Dim controlElement = <control bold=<%= control.Font.Bold %> frame=<%= If(control.Parent Is Nothing, "", control.Parent.Name) %>/>
                    For Each prop In GetType(Forms.Control).GetProperties().Where(Function(p) p.CanWrite)
                        controlElement.SetAttributeValue(prop.Name, prop.GetValue(control))
                    Next
                    element.Add(controlElement)
                Next
            End If
            Return element
        End Function

        Friend Sub Load(ByVal fileName As String)
            fullName = fileName
            Dim root As XElement = Nothing
            Try
                root = XElement.Load(fileName)
            Catch ex As XmlException
            End Try
            If root Is Nothing OrElse root.Name <> "document" Then
                body = File.ReadAllText(fileName)
                Exit Sub
            End If
            _SaveFormat = CInt(root.@format)
            _ProtectionType = CInt(root.@protection)
            password = root.@password
            body = root.<body>.Value
            For Each element In root.<contentControl>
                controlList.Add(ContentControl.FromXml(Me, element))
            Next
            For Each element In root.<customXmlPart>
                CustomXMLParts.Add(element.Value)
            Next
            For Each element In root.<vbComponent>
                Dim comp As VBComponent = VBProject.VBComponents.Restore(element.@name, CInt(element.@type))
                comp.CodeModule.codeLines.AddRange(From line In element.<line> Select line.Value)
                For Each controlElement In element.<control>
                    Dim container = If(controlElement.@frame = "", comp.Designer.Controls, comp.Designer.Controls(controlElement.@frame).Controls)
                    Dim control As Forms.Control = container.Add(controlElement.@ProgID, controlElement.@Name)
                    control.Font.Bold = CBool(controlElement.@bold)
                    ' A property that was Nothing has no attribute.
                    For Each prop In GetType(Forms.Control).GetProperties().Where(Function(p) p.CanWrite AndAlso controlElement.Attribute(p.Name) IsNot Nothing)
                        prop.SetValue(control, System.Convert.ChangeType(controlElement.Attribute(prop.Name).Value, prop.PropertyType, CultureInfo.InvariantCulture))
                    Next
                Next
                comp.HasOpenDesigner = False
            Next
            Saved = True
        End Sub
    End Class

    Public Class Template
        Public ReadOnly Property Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Window
        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property View As New View()

        Friend Sub New(ByVal doc As Document)
            Selection = New Selection(doc)
        End Sub
    End Class

    Public Class View
        Public Property Type As WdViewType = WdViewType.wdPrintView
    End Class

    Public Class Selection
        Private ReadOnly doc As Document

        Friend Sub New(ByVal doc As Document)
            Me.doc = doc
        End Sub

        Public ReadOnly Property Start As Integer
        Public ReadOnly Property [End] As Integer

        Friend Sub SetRange(ByVal first As Integer, ByVal last As Integer)
            _Start = first
            _End = last
        End Sub

        ''' <summary>The language of the text at the cursor: here the user's own.</summary>
        Public ReadOnly Property LanguageID As Integer
            Get
                Return CultureInfo.CurrentCulture.LCID
            End Get
        End Property

        Public ReadOnly Property Range As Range
            Get
                Return New Range(doc, Start, [End])
            End Get
        End Property

        Public ReadOnly Property ParentContentControl As ContentControl
            Get
                Return doc.ControlAround(Start, [End])
            End Get
        End Property

        ''' <summary>
        ''' A selection first collapses to its end; each further step passes one character, a
        ''' control's mark included, so one step from the end of a control's content leaves it.
        ''' </summary>
        Public Sub MoveRight(ByVal Unit As WdUnits, ByVal Count As Integer)
            For i As Integer = 1 To Count
                If Start <> [End] Then
                    SetRange([End], [End])
                ElseIf [End] < doc.body.Length Then
                    SetRange([End] + 1, [End] + 1)
                End If
            Next
        End Sub

        ''' <summary>Deletes the selection, or else the character before the cursor when it is text.</summary>
        Public Sub TypeBackspace()
            If Start <> [End] Then
                doc.Delete(Start, [End])
            ElseIf Start > 0 AndAlso doc.body(Start - 1) <> Document.ControlStart AndAlso doc.body(Start - 1) <> Document.ControlEnd Then
                doc.Delete(Start - 1, Start)
            End If
        End Sub
    End Class

    Public Class Range
        Private ReadOnly doc As Document
        Private ReadOnly first, last As Integer

        Friend Sub New(ByVal doc As Document, ByVal first As Integer, ByVal last As Integer)
            Me.doc = doc
            Me.first = first
            Me.last = last
        End Sub

        Public ReadOnly Property Text As String
            Get
                Return doc.body.Substring(first, last - first).Replace(Document.ControlStart, "").Replace(Document.ControlEnd, "")
            End Get
        End Property

        Public ReadOnly Property ContentControls As ContentControls
            Get
                Return New ContentControls(doc, Me)
            End Get
        End Property

        Public Sub [Select]()
            doc.ActiveWindow.Selection.SetRange(first, last)
        End Sub

        ''' <summary>Puts the text that the XML holds in place of the range.</summary>
        Public Sub InsertXML(ByVal XML As String)
            Dim text As String = XElement.Parse(XML).Value
            doc.Delete(first, last)
            doc.body = doc.body.Insert(first, text)
        End Sub

        Friend Function Holds(ByVal control As ContentControl) As Boolean
            Dim s, e As Integer
            doc.Bounds(control, s, e)
            Return first < s AndAlso e < last
        End Function

        Friend Sub Wrap(ByVal control As ContentControl)
            doc.InsertControl(control, first, last)
        End Sub
    End Class

    ''' <summary>
    ''' The content controls of a document, or those that lie in a range.
    ''' </summary>
    Public Class ContentControls
        Implements IEnumerable

        Private ReadOnly doc As Document
        Private ReadOnly range As Range

        Friend Sub New(ByVal doc As Document, ByVal range As Range)
            Me.doc = doc
            Me.range = range
        End Sub

        ''' <summary>Puts a new, empty control at the range (the selection when there is none).</summary>
        Public Function Add(ByVal Type As WdContentControlType) As ContentControl
            Dim control As New ContentControl(doc, Type, doc.NewControlId())
            Dim where As Range = If(range, doc.ActiveWindow.Selection.Range)
            where.Wrap(control)
            Return control
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return doc.controlList.Where(Function(c) range Is Nothing OrElse range.Holds(c)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class ContentControl
        Private ReadOnly doc As Document

        Friend Sub New(ByVal doc As Document, ByVal type As WdContentControlType, ByVal id As String)
            Me.doc = doc
            Me.Type = type
            Me.ID = id
        End Sub

        Public ReadOnly Property ID As String
        Public ReadOnly Property Type As WdContentControlType
        Public Property Title As String = ""
        Public Property Tag As String = ""
        Public Property MultiLine As Boolean
        Public Property DateDisplayFormat As String = ""
        Public Property DateDisplayLocale As Integer
        Public Property LockContentControl As Boolean
        Public Property LockContents As Boolean
        Public ReadOnly Property DropdownListEntries As New ContentControlListEntries()

        ''' <summary>The content of the control, between its marks.</summary>
        Public ReadOnly Property Range As Range
            Get
                Dim first, last As Integer
                doc.Bounds(Me, first, last)
                Return New Range(doc, first, last)
            End Get
        End Property

        ''' <summary>Removes the control; its content stays unless DeleteContents is True.</summary>
        Public Sub Delete(Optional ByVal DeleteContents As Boolean = False)
            Dim first, last As Integer
            doc.Bounds(Me, first, last)
            If DeleteContents Then
                doc.Delete(first - 1, last + 1)
            Else
                doc.Delete(last, last + 1)
                doc.Delete(first - 1, first)
            End If
        End Sub

        Friend Function ToXml() As XElement
            Return <contentControl id=<%= ID %> type=<%= CInt(Type) %> title=<%= Title %> tag=<%= Tag %> multiLine=<%= MultiLine %>
                       dateDisplayFormat=<%= DateDisplayFormat %> dateDisplayLocale=<%= DateDisplayLocale %>
                       lockContentControl=<%= LockContentControl %> lockContents=<%= LockContents %>>
                       <%= From entry As ContentControlListEntry In DropdownListEntries Select <entry text=<%= entry.Text %> value=<%= entry.Value %>/> %>
                   </contentControl>
        End Function

        Friend Shared Function FromXml(ByVal doc As Document, ByVal element As XElement) As ContentControl
            Dim control As New ContentControl(doc, CInt(element.@type), element.@id) With {
                .Title = element.@title, .Tag = element.@tag, .MultiLine = CBool(element.@multiLine),
                .DateDisplayFormat = element.@dateDisplayFormat, .DateDisplayLocale = CInt(element.@dateDisplayLocale),
                .LockContentControl = CBool(element.@lockContentControl), .LockContents = CBool(element.@lockContents)}
            For Each entry In element.<entry>
                control.DropdownListEntries.Add(entry.@text, entry.@value)
            Next
            Return control
        End Function
    End Class

    Public Class ContentControlListEntries
        Implements IEnumerable

        Private ReadOnly entries As New List(Of ContentControlListEntry)

        Public ReadOnly Property Count As Integer
            Get
                Return entries.Count
            End Get
        End Property

        ''' <summary>
        ''' Adds an entry at place Index, counted from 1 (at the end when Index is 0 or one past the
        ''' last); the entry there and those after it move down. Display texts must be unique.
        ''' </summary>
        Public Function Add(ByVal Text As String, Optional ByVal Value As String = "", Optional ByVal Index As Integer = 0) As ContentControlListEntry
            If entries.Exists(Function(e) e.Text = Text) Then Throw New COMException("The drop-down list already contains an entry with this text.", &H800A1772)
            If Index = 0 Then Index = entries.Count + 1
            If Index < 1 OrElse Index > entries.Count + 1 Then Throw New COMException("The requested member of the collection does not exist.", &H800A1745)
            Dim entry As New ContentControlListEntry With {.Text = Text, .Value = If(Value = "", Text, Value)}
            entries.Insert(Index - 1, entry)
            Return entry
        End Function

        Public Sub Clear()
            entries.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return entries.GetEnumerator()
        End Function
    End Class

    Public Class ContentControlListEntry
        Public Property Text As String
        Public Property Value As String
    End Class
End Namespace
