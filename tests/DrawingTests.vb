Imports System.Globalization
Imports System.IO

''' <summary>
''' Each test drives the real forms or classes and checks what they leave behind: a DXF file read
''' back group by group, a stored setting, or arc numbers, comparing coordinates within 0.001.
''' </summary>
Public Class DrawingTests

    ''' <summary>Reads back the entities of one type from a DXF file, each a map from group code to value.</summary>
    Private Shared Function ReadEntities(ByVal fileName As String, ByVal type As String) As List(Of Dictionary(Of String, String))
        Dim lines() As String = File.ReadAllLines(fileName)
        Dim entities As New List(Of Dictionary(Of String, String))
        ' Lines come in code/value pairs, so stepping by two and stopping at Length - 2 keeps i +
        ' 1 in range and drops an unpaired last line.
        For i As Integer = 0 To lines.Length - 2 Step 2
            ' Each code "0" opens a new entity; the file's first pair is code 0 (SECTION), so
            ' Last() below has an entity to fill. Codes are trimmed because the writer pads them
            ' to three columns.
            If lines(i).Trim() = "0" Then entities.Add(New Dictionary(Of String, String) From {{"0", lines(i + 1)}})
            entities.Last()(lines(i).Trim()) = lines(i + 1)
        Next
        ' A missing EOF means the footer was never written, so a half-written file fails here.
        Assert.Equal("EOF", entities.Last()("0"))
        Return entities.Where(Function(en) en("0") = type).ToList()
    End Function

    Private Shared Function Num(ByVal entity As Dictionary(Of String, String), ByVal code As String) As Double
        ' The writer formats numbers with the invariant culture, so parsing the same way reads "."
        ' as the decimal point in every culture.
        Return Double.Parse(entity(code), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The point of an arc at one of its angles (code "50" or "51", degrees).</summary>
    Private Shared Function ArcEnd(ByVal arc As Dictionary(Of String, String), ByVal code As String) As Double()
        ' For example, the megaphone's outer arc (radius 600) at 60° ends at (300, 519.6).
        Dim a As Double = Num(arc, code) * Math.PI / 180
        Return {Num(arc, "10") + Num(arc, "40") * Math.Cos(a), Num(arc, "20") + Num(arc, "40") * Math.Sin(a)}
    End Function

    Private Shared Function Values(ByVal entity As Dictionary(Of String, String), ByVal ParamArray codes() As String) As Double()
        Return codes.Select(Function(c) Num(entity, c)).ToArray()
    End Function

    Private Shared Sub AssertNear(ByVal expected As IEnumerable(Of Double), ByVal actual As IEnumerable(Of Double))
        Assert.Equal(expected.Count(), actual.Count())
        For i As Integer = 0 To expected.Count() - 1
            ' The 0.001 tolerance absorbs the six-decimal rounding of numbers written to the file.
            Assert.Equal(expected(i), actual(i), 0.001)
        Next
    End Sub

    ''' <summary>
    ''' Shows the form, types the texts into TextBox1, 2, 3, clicks the drawing button and answers the
    ''' save dialog with a new file; returns the windows seen.
    ''' </summary>
    Private Shared Function Draw(ByVal form As Form, ByVal button As Button, ByVal fileName As String, ByVal ParamArray texts() As String) As List(Of String)
        form.Show()
        For i As Integer = 0 To texts.Length - 1
            ' Controls(name) finds only the form's direct children, so TextBox1 to TextBox3 must
            ' sit directly on the form.
            form.Controls("TextBox" & (i + 1)).Text = texts(i)
        Next
        ' Deleting first makes sure the file read back was written by this click, not left by an
        ' earlier run.
        File.Delete(fileName)
        ' The answerer's timer must be running before the click, because the save dialog's modal
        ' loop blocks PerformClick until it is answered.
        Using answer As New DialogAnswerer(fileName)
            button.PerformClick()
            form.Close()
            Return answer.Seen
        End Using
    End Function

    <Fact>
    Public Sub CylinderCutUnrollsAsJoinedArcsAndThreeLines()
        Dim fileName As String = Path.Combine(Path.GetTempPath(), "polyline-cylinder.dxf")
        Dim fm As New Form1
        Draw(fm, fm.Button4, fileName, "100", "60", "100")
        Assert.Equal("28", fm.ComboBox1.Text)

        Dim arcs = ReadEntities(fileName, "ARC")
        Dim lines = ReadEntities(fileName, "LINE")
        Assert.Equal(28, arcs.Count)
        ' The arcs' ends, left then right, chain along the outline from (0, 100) to x = 100π.
        Dim ends = arcs.Select(Function(a) {ArcEnd(a, "50"), ArcEnd(a, "51")}.OrderBy(Function(p) p(0)).ToArray()).ToList()
        AssertNear({0, 100}, ends(0)(0))
        For i As Integer = 1 To ends.Count - 1
            AssertNear(ends(i - 1)(1), ends(i)(0))
        Next
        AssertNear({100 * Math.PI, 100}, ends.Last()(1))
        Assert.Equal(3, lines.Count)
        ' Lines are checked in the order they were written: the left edge at x = 0, the right edge
        ' at x = 100π, then the base.
        AssertNear({0, 0, 0, 100}, Values(lines(0), "10", "20", "11", "21"))
        AssertNear({100 * Math.PI, 0, 100 * Math.PI, 100}, Values(lines(1), "10", "20", "11", "21"))
        AssertNear({0, 0, 100 * Math.PI, 0}, Values(lines(2), "10", "20", "11", "21"))
    End Sub

    <Fact>
    Public Sub MegaphoneUnrollsAsTwoArcsAndTheirJoiningLines()
        Dim fileName As String = Path.Combine(Path.GetTempPath(), "polyline-megaphone.dxf")
        Dim fm As New Form2
        Draw(fm, fm.Button1, fileName, "200", "100", "300")

        Dim arcs = ReadEntities(fileName, "ARC")
        Dim lines = ReadEntities(fileName, "LINE")
        Assert.Equal(2, arcs.Count)
        ' Both arcs centre on the origin and span 60° to 120°, so only their radii, 600 and 300,
        ' tell them apart.
        AssertNear({0, 0, 600, 60, 120}, Values(arcs(0), "10", "20", "40", "50", "51"))
        AssertNear({0, 0, 300, 60, 120}, Values(arcs(1), "10", "20", "40", "50", "51"))
        ' Each line joins the two arcs' ends on one side.
        Assert.Equal(2, lines.Count)
        AssertNear(ArcEnd(arcs(0), "50").Concat(ArcEnd(arcs(1), "50")), Values(lines(0), "10", "20", "11", "21"))
        AssertNear(ArcEnd(arcs(0), "51").Concat(ArcEnd(arcs(1), "51")), Values(lines(1), "10", "20", "11", "21"))
    End Sub

    <Fact>
    Public Sub InputErrorsGiveTheirMessageAndNoSaveDialog()
        Dim fm1 As New Form1
        ' The list holding only the error box shows that no save dialog opened, so nothing is
        ' written to unused.dxf.
        Assert.Equal({"計算エラー|寸法に 0 は入力できません"}, Draw(fm1, fm1.Button4, "unused.dxf", "100", "60", "0"))
        Dim fm2 As New Form2
        Assert.Equal({"計算エラー|必要な数値はすべて入力ください"}, Draw(fm2, fm2.Button1, "unused.dxf", "200", "", "300"))
    End Sub

    <Fact>
    Public Sub SaveDialogOpensInTheLastFilesFolderWhileItExists()
        Dim saved As String = GetSetting(regName, "file1", "column", "")
        Try
            SaveSetting(regName, "file1", "column", Path.Combine(Path.GetTempPath(), "last.dxf"))
            ' GetTempPath ends with a separator but GetDirectoryName does not, hence the TrimEnd;
            ' the 3 passed to IndexFld does not change the folder.
            Assert.Equal(Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar), New fileOperate().IndexFld(3))
            ' A fresh GUID folder cannot exist, so IndexFld falls back to the documents folder.
            SaveSetting(regName, "file1", "column", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString(), "last.dxf"))
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), New fileOperate().IndexFld(3))
        Finally
            ' The user's stored last file is put back even when an assertion fails.
            SaveSetting(regName, "file1", "column", saved)
        End Try
    End Sub

    <Fact>
    Public Sub ThreePointArcRunsThroughTheMiddlePointEitherWay()
        Dim calc As New arcCalc
        ' Counterclockwise through (1, 0), (0, 1), (-1, 0), then the same points clockwise.
        For Each arc In {calc.cir_3point(1, 0, 0, 1, -1, 0), calc.cir_3point(-1, 0, 0, 1, 1, 0)}
            ' Forwards, d = 4 > 0, so sa is the angle of (1, 0), which is 0; reversed, d < 0 and
            ' sa is taken from the third point, again (1, 0).
            AssertNear({0, 0, 1, 0, Math.PI}, {arc.cx, arc.cy, arc.ra, arc.sa, arc.ea})
        Next
        ' An arc across +X starts below it, at an angle within [0, 2π).
        For Each arc In {calc.cir_3point(3, 1, 4, 2, 3, 3), calc.cir_3point(3, 3, 4, 2, 3, 1)}
            ' The centre is (3, 2); (3, 1) lies at 1.5π and (3, 3) at 0.5π, so the
            ' counterclockwise arc passes through 0, at (4, 2).
            AssertNear({3, 2, 1, 1.5 * Math.PI, 0.5 * Math.PI}, {arc.cx, arc.cy, arc.ra, arc.sa, arc.ea})
        Next
    End Sub

End Class
