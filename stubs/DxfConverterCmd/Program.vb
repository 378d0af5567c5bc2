' Stand-in for the DXF/DWG conversion engine that DxfConverter launches as DxfConverterCmd.exe.
' Usage: DxfConverterCmd.exe "<input>" "<output>" <version> <type>
' It rewrites the value of the header variable $ACADVER of an ASCII DXF drawing with the code of the
' chosen release and keeps all else as read. A real DWG encoding needs a CAD engine and is not
' rebuilt here: type DWG writes the same drawing text, preceded by the release code with which
' every DWG file begins.
Module Program
    Private ReadOnly mdicVersions As New Dictionary(Of String, String) From {
        {"ACAD2000", "AC1015"}, {"ACAD2004", "AC1018"}, {"ACAD2007", "AC1021"},
        {"ACAD2010", "AC1024"}, {"ACAD2013", "AC1027"}}

    Function Main(args As String()) As Integer
        If args.Length <> 4 Then Return Fail("Uso: DxfConverterCmd.exe ""<input>"" ""<output>"" <version> <type>")
        If Not mdicVersions.ContainsKey(args(2)) Then Return Fail("Versione sconosciuta: " & args(2))
        If args(3) <> "DXF" AndAlso args(3) <> "DWG" Then Return Fail("Tipo sconosciuto: " & args(3))

        Dim sText As String
        Try
            sText = IO.File.ReadAllText(args(0))
        Catch ex As Exception
            Return Fail("Impossibile leggere " & args(0) & ": " & ex.Message)
        End Try

        ' Lines come in group-code/value pairs; $ACADVER is a variable name (code 9) whose value
        ' is the pair that follows it.
        Dim lines As String() = sText.Split(ControlChars.Lf)
        Dim iValue As Integer = -1
        For i As Integer = 0 To lines.Length - 4 Step 2
            If lines(i).Trim() = "9" AndAlso lines(i + 1).Trim() = "$ACADVER" Then
                iValue = i + 3
                Exit For
            End If
        Next
        If iValue < 0 Then Return Fail("$ACADVER non trovato in " & args(0))

        Dim sCode As String = mdicVersions(args(2))
        lines(iValue) = sCode & If(lines(iValue).EndsWith(ControlChars.Cr), ControlChars.Cr, "")
        sText = String.Join(ControlChars.Lf, lines)
        If args(3) = "DWG" Then sText = sCode & ControlChars.Lf & sText
        IO.File.WriteAllText(args(1), sText)
        Return 0
    End Function

    Private Function Fail(sMessage As String) As Integer
        Console.Error.WriteLine(sMessage)
        Return 1
    End Function
End Module
