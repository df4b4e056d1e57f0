' Stand-in for the VBA editor's object model (Microsoft.Vbe.Interop) and its UserForm designer
' (Microsoft.Vbe.Interop.Forms), which no registry serves: a document's VBA project keeps its
' components' code lines and its forms' controls in memory. VBA itself is not run.
Imports System.Runtime.InteropServices

Namespace Microsoft.Vbe.Interop

    Public Enum vbext_ComponentType
        vbext_ct_StdModule = 1
        vbext_ct_MSForm = 3
        vbext_ct_Document = 100
    End Enum

    Friend Module Lookup
        ''' <summary>
        ''' An item by its name, whatever its case, or by its place counted from first; raises the
        ''' error when there is none.
        ''' </summary>
        Friend Function Find(Of T As Class)(ByVal list As List(Of T), ByVal index As Object, ByVal first As Integer, ByVal name As Func(Of T, String), ByVal absent As COMException) As T
            Dim found As T = Nothing
            If TypeOf index Is String Then
                found = list.Find(Function(item) String.Equals(name(item), index, StringComparison.OrdinalIgnoreCase))
            ElseIf index >= first AndAlso index < list.Count + first Then
                found = list(index - first)
            End If
            If found Is Nothing Then Throw absent
            Return found
        End Function
    End Module

    Public Class VBProject
        Public ReadOnly Property VBComponents As New VBComponents()
    End Class

    Public Class VBComponents
        Implements IEnumerable

        Private ReadOnly list As New List(Of VBComponent)

        Friend Sub New()
            list.Add(New VBComponent("ThisDocument", vbext_ComponentType.vbext_ct_Document))
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ''' <summary>A component by its name or by its place, counted from 1; VBA's error 9 when absent.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As VBComponent
            Get
                Return Find(list, index, 1, Function(c) c.Name, New COMException("Subscript out of range", &H8002000B))
            End Get
        End Property

        ''' <summary>
        ''' Adds a component under VBA's next free default name, such as Module1 or UserForm1.
        ''' </summary>
        Public Function Add(ByVal ComponentType As vbext_ComponentType) As VBComponent
            Dim prefix As String = If(ComponentType = vbext_ComponentType.vbext_ct_MSForm, "UserForm", "Module")
            Dim n As Integer = 1
            Do While list.Exists(Function(c) String.Equals(c.Name, prefix & n, StringComparison.OrdinalIgnoreCase))
                n += 1
            Loop
            Return Restore(prefix & n, ComponentType)
        End Function

        ''' <summary>
        ''' The component of that name, added when the project has none; for a document read from a file.
        ''' </summary>
        Friend Function Restore(ByVal name As String, ByVal type As vbext_ComponentType) As VBComponent
            Dim comp As VBComponent = list.Find(Function(c) c.Name = name)
            If comp Is Nothing Then
                comp = New VBComponent(name, type)
                list.Add(comp)
            End If
            Return comp
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class VBComponent
        Public Property Name As String
        Public ReadOnly Property Type As vbext_ComponentType
        Public ReadOnly Property CodeModule As New CodeModule()
        ''' <summary>A form's designer (a UserForm); Nothing for a module.</summary>
        Public ReadOnly Property Designer As Object
        ''' <summary>A form added from code opens in its designer window until that closes.</summary>
        Public Property HasOpenDesigner As Boolean

        Friend Sub New(ByVal name As String, ByVal type As vbext_ComponentType)
            Me.Name = name
            Me.Type = type
            If type = vbext_ComponentType.vbext_ct_MSForm Then
                Designer = New Forms.UserForm()
                HasOpenDesigner = True
            End If
        End Sub

        Public ReadOnly Property DesignerWindow As Window
            Get
                Return New Window(Me)
            End Get
        End Property
    End Class

    Public Class Window
        Private ReadOnly component As VBComponent

        Friend Sub New(ByVal component As VBComponent)
            Me.component = component
        End Sub

        Public Sub Close()
            component.HasOpenDesigner = False
        End Sub
    End Class

    Public Class CodeModule
        Friend ReadOnly codeLines As New List(Of String)

        Public ReadOnly Property CountOfLines As Integer
            Get
                Return codeLines.Count
            End Get
        End Property

        Public ReadOnly Property Lines(ByVal StartLine As Integer, ByVal Count As Integer) As String
            Get
                Return String.Join(vbCrLf, codeLines.GetRange(StartLine - 1, Count))
            End Get
        End Property

        ''' <summary>
        ''' Inserts the code before line Line; each line break in it starts a new line, and a break at
        ''' its very end only ends the last one.
        ''' </summary>
        Public Sub InsertLines(ByVal Line As Integer, ByVal Code As String)
            Dim newLines As New List(Of String)(Code.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf))
            If newLines.Count > 1 AndAlso newLines(newLines.Count - 1) = "" Then newLines.RemoveAt(newLines.Count - 1)
            codeLines.InsertRange(Line - 1, newLines)
        End Sub

        Public Sub DeleteLines(ByVal StartLine As Integer, Optional ByVal Count As Integer = 1)
            codeLines.RemoveRange(StartLine - 1, Count)
        End Sub

        Public Sub AddFromString(ByVal [String] As String)
            InsertLines(1, [String])
        End Sub
    End Class
End Namespace

Namespace Microsoft.Vbe.Interop.Forms

    ''' <summary>
    ''' A VBA form in design: its controls.
    ''' </summary>
    Public Class UserForm
        Public ReadOnly Property Controls As New Controls(Nothing, Nothing)
    End Class

    ''' <summary>
    ''' The controls of a form or of a frame. As in VBA, a form's collection also holds the controls
    ''' that lie in its frames.
    ''' </summary>
    Public Class Controls
        Implements IEnumerable

        Private ReadOnly form As Controls
        Private ReadOnly frame As Control
        Private ReadOnly list As New List(Of Control)

        Friend Sub New(ByVal form As Controls, ByVal frame As Control)
            Me.form = If(form, Me)
            Me.frame = frame
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ''' <summary>A control by its name, or by its place counted from 0; an error when absent.</summary>
        Default Public ReadOnly Property Item(ByVal index As Object) As Control
            Get
                Return Find(list, index, 0, Function(c) c.Name, New COMException("Could not find the specified object.", &H800A01A8))
            End Get
        End Property

        Public Function Add(ByVal bstrProgID As String, Optional ByVal Name As String = "", Optional ByVal Visible As Boolean = True) As Control
            Dim ctl As New Control(form, frame) With {.ProgID = bstrProgID, .Name = Name, .Visible = Visible, .TabIndex = list.Count}
            list.Add(ctl)
            If form IsNot Me Then form.list.Add(ctl)
            Return ctl
        End Function

        Public Sub Clear()
            list.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A control on a form in design, with the properties that the add-in sets.
    ''' </summary>
    Public Class Control
        Public Property ProgID As String
        Public Property Name As String
        Public Property Visible As Boolean
        Public Property Top As Single
        Public Property Left As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property TabIndex As Integer
        Public Property TabStop As Boolean = True
        Public Property Text As String = ""
        Public Property Caption As String = ""
        Public Property Tag As String = ""
        Public Property MultiLine As Boolean
        Public Property EnterKeyBehavior As Boolean
        Public Property [Default] As Boolean
        Public Property Cancel As Boolean
        Public Property Locked As Boolean
        Public Property SelectionMargin As Boolean = True
        Public Property SpecialEffect As Integer
        Public Property ScrollBars As Integer
        Public Property BackStyle As Integer = 1
        Public ReadOnly Property Font As New stdole.StdFont()
        ''' <summary>The frame the control lies in; Nothing on the form itself.</summary>
        Public ReadOnly Property Parent As Control
        ''' <summary>A frame's own controls.</summary>
        Public ReadOnly Property Controls As Controls

        Friend Sub New(ByVal form As Controls, ByVal parent As Control)
            Me.Parent = parent
            Controls = New Controls(form, Me)
        End Sub
    End Class
End Namespace
