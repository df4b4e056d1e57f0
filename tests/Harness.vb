Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Microsoft.Office.Core
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Does the host's part for a test as stubs/Host does: the Word stand-in with a blank document, the
''' add-in and its ribbon, loaded; a ribbon button is pressed through the callbacks Ribbon.xml names.
''' </summary>
Friend Class Session
    Implements IRibbonUI

    Public ReadOnly Word As New Word.Application()
    Public ReadOnly AddIn As ThisAddIn
    Public ReadOnly Invalidated As New List(Of String)
    Private ReadOnly customUI As XElement

    Public Sub New()
        documentProtectionHandling.passordVar = ""
        AddIn = New ThisAddIn(Word)
        Dim ribbon As IRibbonExtensibility = AddIn.CreateRibbonExtensibilityObject()
        customUI = XElement.Parse(ribbon.GetCustomUI("Microsoft.Word.Document"))
        Word.Documents.Add()
        CallByName(ribbon, customUI.@onLoad, CallType.Method, Me)
    End Sub

    ''' <summary>Calls the callback that Ribbon.xml names in that attribute of the control.</summary>
    Public Function Callback(ByVal id As String, Optional ByVal attribute As String = "onAction") As Object
        Dim control As XElement = customUI.Descendants().First(Function(c) c.@id = id)
        Return CallByName(AddIn.myRibbon, control.Attribute(attribute).Value, CallType.Method, New RibbonControl(id))
    End Function

    Public ReadOnly Property Doc As Word.Document
        Get
            Return Word.ActiveDocument
        End Get
    End Property

    Public ReadOnly Property Buttons As IEnumerable(Of XElement)
        Get
            Return customUI.Descendants(customUI.Name.Namespace + "button")
        End Get
    End Property

    ''' <summary>The captions of the fields in docArray, the spare slot left out.</summary>
    Public Function Captions() As String()
        Assert.Null(AddIn.docArray.Last())
        Return AddIn.docArray.Take(AddIn.docArray.Length - 1).Select(Function(f) f.caption).ToArray()
    End Function

    Public Function Control(ByVal title As String) As Word.ContentControl
        Return Doc.ContentControls.Cast(Of Word.ContentControl)().Single(Function(c) c.Title = title)
    End Function

    ''' <summary>Saves the blank document as a macro template, as the first new field does.</summary>
    Public Function SaveAsTemplate() As String
        Dim path As String = NewPath()
        Doc.SaveAs(path, Microsoft.Office.Interop.Word.WdSaveFormat.wdFormatXMLTemplateMacroEnabled)
        Return path
    End Function

    ''' <summary>
    ''' Adds a field through the New Field dialog, a text field unless setup chooses otherwise; the
    ''' document is a template already.
    ''' </summary>
    Public Sub AddField(ByVal caption As String, Optional ByVal setup As Action(Of newField) = Nothing)
        Using dialogs As New Dialogs()
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = caption
                                            If setup IsNot Nothing Then setup(form)
                                            form.cmdOK.PerformClick()
                                        End Sub)
            Callback("newCmd")
        End Using
    End Sub

    ''' <summary>A template with a mandatory three-line text field Name, a drop-down Colour and a date Due.</summary>
    Public Shared Function ThreeFields() As Session
        Dim session As New Session()
        session.SaveAsTemplate()
        session.AddField("Name", Sub(form)
                                     form.cmbLinjer.SelectedIndex = 2
                                     form.cmdYes.Checked = True
                                 End Sub)
        session.AddField("Colour", Sub(form)
                                       form.RadioDrop.Checked = True
                                       form.txtDropItems.Text = "green" & vbCrLf & "red"
                                   End Sub)
        session.AddField("Due", Sub(form) form.RadioDate.Checked = True)
        Return session
    End Function

    ''' <summary>Saves the template through the ribbon's Save button; returns the file.</summary>
    Public Function SaveTemplate() As String
        Dim path As String = NewPath()
        Using dialogs As New Dialogs()
            dialogs.ChooseFile(path)
            Callback("saveCmd")
        End Using
        Return path
    End Function

    Public Shared Function NewPath() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "docI-" & Guid.NewGuid().ToString("N") & ".dotm")
    End Function

    Public Sub Invalidate() Implements IRibbonUI.Invalidate
        Invalidated.Add("*")
    End Sub

    Public Sub InvalidateControl(ByVal ControlID As String) Implements IRibbonUI.InvalidateControl
        Invalidated.Add(ControlID)
    End Sub

    Private Class RibbonControl
        Implements IRibbonControl

        Public Sub New(ByVal id As String)
            Me.Id = id
        End Sub

        Public ReadOnly Property Id As String Implements IRibbonControl.Id
    End Class
End Class

''' <summary>
''' Answers the modal windows that a job opens. ShowDialog and MsgBox each run a message loop of their
''' own; a timer ticking in it hands each new window to the next step queued for it, and notes the
''' text of each message box before it answers it (OK unless an answer is queued).
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
    Private ReadOnly timer As New Timer With {.Interval = 20}
    Private ReadOnly seen As New HashSet(Of Form)
    Private ReadOnly shown As New Dictionary(Of Form, DateTime)
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly steps As New Queue(Of Action(Of Form))
    Private ReadOnly answers As New Queue(Of DialogResult)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Unexpected As New List(Of String)
    Private failure As Exception

    Public Sub New()
        AddHandler timer.Tick, AddressOf look
        timer.Start()
    End Sub

    ''' <summary>The next window to open is a T, which the action drives.</summary>
    Public Sub Expect(Of T As Form)(ByVal action As Action(Of T))
        steps.Enqueue(Sub(form)
                          If TypeOf form Is T Then
                              action(form)
                          Else
                              Unexpected.Add(form.GetType().Name & " instead of " & GetType(T).Name)
                              form.Close()
                          End If
                      End Sub)
    End Sub

    ''' <summary>The next window to open is a file dialog, which takes that path.</summary>
    Public Sub ChooseFile(ByVal path As String)
        steps.Enqueue(Sub(form)
                          Dim fileDialog As Object = form.GetType().GetField("owner", Hidden).GetValue(form)
                          CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(fileDialog), ComboBox).Text = path
                          CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(fileDialog), Button).PerformClick()
                      End Sub)
    End Sub

    ''' <summary>The next window to open is a file dialog, which is cancelled.</summary>
    Public Sub CancelFile()
        steps.Enqueue(Sub(form) form.DialogResult = DialogResult.Cancel)
    End Sub

    ''' <summary>The next message box is answered so.</summary>
    Public Sub Answer(ByVal result As DialogResult)
        answers.Enqueue(result)
    End Sub

    Private Sub look(ByVal sender As Object, ByVal e As EventArgs)
        ' A window shown again (a file dialog in a loop) is a new step.
        seen.RemoveWhere(Function(form) Not form.Visible)
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only a modal window blocks the job; another (a progress window) is left alone.
            If Not form.Visible OrElse Not form.Modal OrElse seen.Contains(form) Then Continue For
            ' A window closed before the window manager has activated it stays open, so wait for that.
            If Not shown.ContainsKey(form) Then shown(form) = DateTime.Now
            If Not CBool(GetType(Form).GetField("is_active", Hidden).GetValue(form)) AndAlso DateTime.Now < shown(form).AddSeconds(3) Then Continue For
            seen.Add(form)
            shown.Remove(form)
            handled.Add(form)
            If form.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(form.GetType().GetField("msgbox_text", Hidden).GetValue(form)))
                Dim result As DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
                form.BeginInvoke(Sub() form.DialogResult = result)
            ElseIf steps.Count > 0 Then
                Dim stepAction As Action(Of Form) = steps.Dequeue()
                form.BeginInvoke(Sub() run(stepAction, form))
            Else
                Unexpected.Add(form.GetType().Name)
                form.BeginInvoke(Sub() form.Close())
            End If
        Next
    End Sub

    ''' <summary>A step that fails closes its window; the failure is raised when the test ends.</summary>
    Private Sub run(ByVal stepAction As Action(Of Form), ByVal form As Form)
        Try
            stepAction(form)
        Catch ex As Exception
            failure = If(failure, ex)
            form.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The add-in leaves the dialogs it showed undisposed; they are disposed here, since Mono's
    ''' finalizer fails to dispose a form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
        For Each form In handled
            form.Dispose()
        Next
        If failure IsNot Nothing Then Throw New Exception("A dialog step failed", failure)
        Assert.Empty(Unexpected)
        Assert.Empty(steps)
    End Sub
End Class
