' Serializes the add-in's dialog definition into a custom XML part of the active Word document,
' and can also splice a ribbon customization into the document's flat package XML. writeToXML
' reads the field array and text strings held on the add-in object, escapes text values with
' replaceIllegalXML, and replaces one earlier part in the docSpace namespace with the new one.
' writeCustomRibbonXML loads the document's WordOpenXML, adds a customUI part and a relationship
' pointing to it, then inserts the result back into the document.
Imports Microsoft.Office.Interop.Word
Imports System.Xml
Imports System.Text.RegularExpressions
Module subXml
    Sub writeToXML()

        ' The loop runs from 0 to UBound - 1, so with five elements (UBound 4) fields 0 to 3
        ' become felt elements.
        Dim myFields As Field() = Globals.ThisAddIn.docArray
        ' The namespace set on this root element is the one later used to find and remove the
        ' previous part.
        Dim myXMLStr As String = "<docInput xmlns=" & Chr(34) & "docSpace" & Chr(34) & ">" & vbNewLine

        For i As Integer = 0 To UBound(myFields) - 1
            ' Only caption and defaultText go through escaping; id, lines, type and oblig are
            ' concatenated as they are.
            myXMLStr = myXMLStr & "<felt>" & vbNewLine _
            & "<caption>" & replaceIllegalXML(myFields(i).caption) & "</caption>" & vbNewLine _
            & "<id>" & myFields(i).id & "</id>" & vbNewLine _
            & "<lines>" & myFields(i).lines & "</lines>" & vbNewLine _
            & "<type>" & myFields(i).type & "</type>" & vbNewLine _
            & "<oblig>" & myFields(i).oblig & "</oblig>" & vbNewLine _
            & "<defaultText>" & replaceIllegalXML(myFields(i).defaultText) & "</defaultText></felt>" & vbNewLine
        Next
        ' The help title stands in an attribute between quotes, so its own quotes are escaped too.
        myXMLStr = myXMLStr & "<helpText title=" & Chr(34) & Replace(replaceIllegalXML(Globals.ThisAddIn.helpTitle), Chr(34), "&quot;") & Chr(34) & ">" & replaceIllegalXML(Globals.ThisAddIn.helpText) & "</helpText>" & vbNewLine _
            & "<formTitle>" & replaceIllegalXML(Globals.ThisAddIn.dlgTitle) & "</formTitle>" & vbNewLine _
            & "<mandatoryMessage>" & replaceIllegalXML(Globals.ThisAddIn.mandatoryStr) & "</mandatoryMessage>" & vbNewLine _
            & "</docInput>"

        If myXMLStr <> "" Then
            ' Only the first matching part is deleted before adding, so each call swaps one
            ' earlier part for the new one.
            If Globals.ThisAddIn.Application.ActiveDocument.CustomXMLParts.SelectByNamespace("docSpace").Count <> 0 Then
                Globals.ThisAddIn.Application.ActiveDocument.CustomXMLParts.SelectByNamespace("docSpace").Item(1).Delete()
            End If
            Globals.ThisAddIn.Application.ActiveDocument.CustomXMLParts.Add(myXMLStr)

        End If


    End Sub
    Public Function replaceIllegalXML(ByVal sourceString As String) As String
        ' Assigned outside the Try so the Catch can return whatever escaping had finished; a
        ' Nothing input makes Regex.Replace throw, and Nothing is returned.
        Dim myResult = sourceString
        Try
            Dim regex As New Regex("[&]") 'The 3 ASCII characters that Word does not accept in XML). in addition, when these are inserted : as text where they are illegal, the & is replaced with &amp; and < with &lt; to prevent the text to be interpreted as content
            ' The & must be replaced first, or the ampersands produced by &lt; and &gt; would be
            ' escaped again.
            myResult = regex.Replace(sourceString, "&amp;")
            regex = Nothing

            regex = New Regex("[<]")

            myResult = regex.Replace(myResult, "&lt;")
            regex = Nothing
            regex = New Regex("[>]")
            ' Example: "a<b & c" becomes "a&lt;b &amp; c".
            myResult = regex.Replace(myResult, "&gt;")
            Return myResult
        Catch e As Exception
            Return myResult
        End Try

    End Function
    Public Sub writeCustomRibbonXML() 'https://msdn.microsoft.com/en-us/library/bb608483(v=office.12).aspx
        Const package As String = "pkg"
        Const packageNameSpace As String = "http://schemas.microsoft.com/office/2006/xmlPackage"
        Dim range As Range
        ' pkg:name here and the relationship Target below both name /customUI/customUI.xml; the
        ' two strings must stay equal for the relationship to resolve.
        Dim partCustomUI As String = "<pkg:part xmlns:pkg=" & Chr(34) & "http://schemas.microsoft.com/office/2006/xmlPackage" & Chr(34) & " pkg:name=" & Chr(34) & "/customUI/customUI.xml" & Chr(34) & " pkg:contentType=" & Chr(34) & "application/xml" & Chr(34) & " pkg:padding=" & Chr(34) & "32" & Chr(34) & " pkg:compression=" & Chr(34) & "store" & Chr(34) & ">"
        partCustomUI = partCustomUI & vbCr _
     & "<pkg:xmlData>" & vbCr _
     & "<customUI xmlns=" & Chr(34) & "http://schemas.microsoft.com/office/2006/01/customui" & Chr(34) & ">" & vbCr _
     & "<ribbon>" & vbCr _
     & "<tabs>" & vbCr _
     & "<tab id=" & Chr(34) & "MinTab" & Chr(34) & " label=" & Chr(34) & "Min label" & Chr(34) & ">" & vbCr _
     & "<group id=" & Chr(34) & "docInput" & Chr(34) & " label=" & Chr(34) & "View dialog box" & Chr(34) & ">" & vbCr _
     & "<button id=" & Chr(34) & "viewBox" & Chr(34) & " size=" & Chr(34) & "large" & Chr(34) & " label=" & Chr(34) & "WEEEEE" & Chr(34) & " onAction=" & Chr(34) & "mod1.restoreBox" & Chr(34) & " />" & vbCr _
     & "</group>" & vbCr _
     & "</tab>" & vbCr _
     & "</tabs>" & vbCr _
     & "</ribbon>" & vbCr _
     & "</customUI></pkg:xmlData></pkg:part>"
        Dim docXml As XmlDocument = New XmlDocument()

        Dim activeDoc As String = Globals.ThisAddIn.Application.ActiveDocument.WordOpenXML

        docXml.LoadXml(activeDoc)
        Dim myFragment = docXml.CreateDocumentFragment()

        ' XPath cannot use the pkg prefix unless it is mapped to the package namespace here.
        Dim nsManager = New XmlNamespaceManager(docXml.NameTable)
        nsManager.AddNamespace(package, packageNameSpace)
        'Set Root
        Dim root As XmlNode = docXml.SelectSingleNode("/pkg:package[1]", nsManager)

        ' Setting InnerXml parses the string into nodes owned by docXml; appending the fragment
        ' moves those nodes under the package root.
        myFragment.InnerXml = partCustomUI
        root.AppendChild(myFragment)

        myFragment = Nothing
        root = Nothing
        'First part pkg:part where pkg:name="/word/document.xml". First child of part=pkg:xmlData which should contain    : child of xmlData is document or xml: 
        'Set target location
        myFragment = docXml.CreateDocumentFragment()

        Dim relCustomUI = "<Relationship Id=" & Chr(34) & "customUIr1" & Chr(34) & " Type=" & Chr(34) & "http://schemas.microsoft.com/office/2006/relationships/ui/extensibility" & Chr(34) & " xmlns=" & Chr(34) & "http://schemas.openxmlformats.org/package/2006/relationships" & Chr(34) & " Target=" & Chr(34) & "/customUI/customUI.xml" & Chr(34) & " />"

        ' Takes the first part's xmlData and appends to its first child element, so the
        ' relationship lands in whatever root element that part holds.
        Dim relLocation As XmlNode = docXml.SelectSingleNode("/pkg:package[1]/pkg:part[1]/pkg:xmlData", nsManager)
        Dim target As XmlNode = relLocation.FirstChild

        myFragment.InnerXml = relCustomUI
        target.AppendChild(myFragment)

        range = Globals.ThisAddIn.Application.ActiveDocument.Content
        ' InsertXML replaces the range, here the whole document content, with the modified
        ' package.
        range.InsertXML(docXml.OuterXml)
        ' A copy of the modified package is also written to 1.xml in the user's temp folder,
        ' overwriting any earlier copy.
        docXml.Save(IO.Path.Combine(IO.Path.GetTempPath(), "1.xml"))

    End Sub
End Module
