Imports System.Globalization
Imports System.IO

''' <summary>
''' Writes a plain ASCII DXF file: writeHeader starts the ENTITIES section, each writeArc and
''' writeLine appends one entity, and writeFooter closes the section and the file.
''' </summary>
Public Class dxfOperate

    Public Sub writeHeader(ByVal fileName As String)
        writeGroups(fileName, False, "0", "SECTION", "2", "ENTITIES")
    End Sub

    ''' <summary>
    ''' An ARC entity about (cx, cy), drawn counterclockwise from startAngle to endAngle in
    ''' degrees.
    ''' </summary>
    Public Sub writeArc(ByVal layer As String, ByVal lineType As String, ByVal color As Integer, ByVal cx As Double, ByVal cy As Double, ByVal r As Double, ByVal startAngle As Double, ByVal endAngle As Double, ByVal fileName As String)
        writeGroups(fileName, True, "0", "ARC", "8", layer, "6", lineType, "62", color.ToString, _
                    "10", numberTrim(cx, 6), "20", numberTrim(cy, 6), "40", numberTrim(r, 6), _
                    "50", numberTrim(startAngle, 6), "51", numberTrim(endAngle, 6))
    End Sub

    Public Sub writeLine(ByVal layer As String, ByVal lineType As String, ByVal color As Integer, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal fileName As String)
        writeGroups(fileName, True, "0", "LINE", "8", layer, "6", lineType, "62", color.ToString, _
                    "10", numberTrim(x1, 6), "20", numberTrim(y1, 6), _
                    "11", numberTrim(x2, 6), "21", numberTrim(y2, 6))
    End Sub

    Public Sub writeFooter(ByVal fileName As String)
        writeGroups(fileName, True, "0", "ENDSEC", "0", "EOF")
    End Sub

    ''' <summary>
    ''' The value with the given number of decimals and "." as the decimal point, whatever the
    ''' culture.
    ''' </summary>
    Public Function numberTrim(ByVal value As Double, ByVal digits As Integer) As String
        Return value.ToString("F" & digits.ToString, CultureInfo.InvariantCulture)
    End Function

    ' Each group is a code line, right-aligned in three columns, then its value line.
    Private Sub writeGroups(ByVal fileName As String, ByVal append As Boolean, ByVal ParamArray codeValues() As String)
        Using sw As New StreamWriter(fileName, append)
            For i As Integer = 0 To codeValues.Length - 1 Step 2
                sw.Write(codeValues(i).PadLeft(3) & vbCrLf & codeValues(i + 1) & vbCrLf)
            Next
        End Using
    End Sub

End Class
