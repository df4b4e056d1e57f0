Imports System.Globalization

''' <summary>
''' The languages and date formats that date fields offer. Both lists end in one spare slot, which
''' the callers' loops (To UBound - 1) skip.
''' </summary>
Module GetLocalAPIS
    ''' <summary>
    ''' The LCIDs of the installed specific cultures, written in hexadecimal. Cultures without an LCID
    ''' of their own (4096) are left out, since CultureInfo.GetCultureInfo cannot find them by it.
    ''' </summary>
    Public Function getLocales() As String()
        Dim locales As New List(Of String)
        For Each cInfo As CultureInfo In CultureInfo.GetCultures(CultureTypes.SpecificCultures)
            If cInfo.LCID <> 4096 Then locales.Add(Hex(cInfo.LCID))
        Next
        locales.Add(Nothing)
        Return locales.ToArray()
    End Function

    ''' <summary>The short and long date patterns of the culture with that LCID.</summary>
    Public Function getFormats(ByVal lcid As Integer) As String()
        Dim dateFormats As DateTimeFormatInfo = CultureInfo.GetCultureInfo(lcid).DateTimeFormat
        Dim formats As New List(Of String)(dateFormats.GetAllDateTimePatterns("d"c).Concat(dateFormats.GetAllDateTimePatterns("D"c)).Distinct())
        formats.Add(Nothing)
        Return formats.ToArray()
    End Function
End Module
