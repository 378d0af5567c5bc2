<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests that drive a shown Form1 through its buttons and combo boxes, answer the modal dialogs it
''' opens through Click, and check what those dialogs showed and which files were written.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Holds the message or filter text of each modal form from the latest Click; Click clears it
    ''' first, so asserts see only that click's dialogs.
    ''' </summary>
    Private ReadOnly shown As New List(Of String)

    ' Clicks a button of a shown Form1. Each modal form that the click opens is recorded in shown: a message
    ' box by its message, which is then accepted; a file dialog by the filter it shows, and it is
    ' answered with the next of answers (a file name, or Nothing to cancel).
    Private Sub Click(form As Form, button As String, ParamArray answers As String())
        shown.Clear()
        Dim last As Form = Nothing
        Dim next_answer As Integer = 0
        ' This timer ticks on the UI thread inside the nested message loop of a modal dialog,
        ' which is how dialogs get answered while PerformClick is still blocked.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' Skipping last keeps a dialog that is still closing on the next tick from being
                ' recorded and answered twice; LastOrDefault picks the most recently opened modal
                ' form.
                Dim modal As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f IsNot last)
                If modal Is Nothing Then Return
                last = modal
                Dim controls = Descendants(modal)
                If modal.GetType().Name = "MessageBoxForm" Then
                    ' The message box text is read from its non-public msgbox_text field by
                    ' reflection.
                    shown.Add(modal.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(modal))
                    controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                    Return
                End If
                ' The first combo box of a file dialog is taken as its filter, such as "File DXF".
                shown.Add(controls.OfType(Of ComboBox)().First().Text)
                ' Each file dialog uses up one answer in order, so a click that opens more file
                ' dialogs than answers given runs past the array.
                Dim answer As String = answers(next_answer)
                next_answer += 1
                If answer Is Nothing Then
                    controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                Else
                    ' The combo box that is still empty is taken as the file name field.
                    controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = answer
                    controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                End If
            End Sub
        timer.Start()
        Try
            ' PerformClick returns only after every dialog it opened has closed, so the timer is
            ' disposed after the whole click.
            CType(Control(form, button), Button).PerformClick()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Collects controls depth first, each child before its own children.
    ''' </summary>
    Private Shared Function Descendants(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In parent.Controls
            all.Add(child)
            all.AddRange(Descendants(child))
        Next
        Return all
    End Function

    Private Shared Function Control(form As Form, name As String) As Control
        ' Searches nested controls too; index 0 throws if no control has that name.
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Shared Function NewDrawing(name As String, header As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        ' The header text goes between HEADER and ENDSEC, with LF-only line ends and padded group
        ' codes.
        IO.File.WriteAllText(path, "  0" & vbLf & "SECTION" & vbLf & "  2" & vbLf & "HEADER" & vbLf & header & "  0" & vbLf & "ENDSEC" & vbLf & "  0" & vbLf & "EOF" & vbLf)
        Return path
    End Function

    <Fact>
    Public Sub StartShowsTypesAndVersions()
        Using form As New DxfConverter.Form1()
            form.Show()
            Dim cboType = CType(Control(form, "cboType"), ComboBox)
            Dim cboVersion = CType(Control(form, "cboVersion"), ComboBox)
            ' Items show as "Dxf" and "Dwg" while the selected value is upper case; the defaults
            ' are DWG and ACAD2004.
            Assert.Equal({"Dxf", "Dwg"}, cboType.Items.Cast(Of Object)().Select(Function(i) cboType.GetItemText(i)))
            Assert.Equal("DWG", cboType.SelectedValue)
            Assert.Equal({"AutoCAD 2000", "AutoCAD 2004", "AutoCAD 2007", "AutoCAD 2010", "AutoCAD 2013"}, cboVersion.Items.Cast(Of Object)().Select(Function(i) cboVersion.GetItemText(i)))
            Assert.Equal("ACAD2004", cboVersion.SelectedValue)
        End Using
    End Sub

    <Fact>
    Public Sub ApriPutsChosenFileInSourceBox()
        Dim path As String = NewDrawing("apri.dxf", "")
        Using form As New DxfConverter.Form1()
            form.Show()
            Click(form, "btOpen", path)
            ' The open dialog shows the DXF filter; cancelling it at the next click leaves the
            ' source box unchanged.
            Assert.Equal({"File DXF"}, shown)
            Assert.Equal(path, Control(form, "txtInput").Text)
            Click(form, "btOpen", CStr(Nothing))
            Assert.Equal(path, Control(form, "txtInput").Text)
        End Using
    End Sub

    <Fact>
    Public Sub SalvaConvertsToChosenTypeAndVersion()
        ' The header starts at AC1009; choosing ACAD2013 should make the value AC1027, the code
        ' the converter maps to that release.
        Dim source As String = NewDrawing("salva sorgente.dxf", "  9" & vbLf & "$ACADVER" & vbLf & "  1" & vbLf & "AC1009" & vbLf)
        Dim output As String = IO.Path.Combine(IO.Path.GetTempPath(), "salva uscita.dxf")
        ' Deleting the file first ensures the later read sees only what this save wrote.
        IO.File.Delete(output)
        Using form As New DxfConverter.Form1()
            form.Show()
            Click(form, "btOpen", source)
            CType(Control(form, "cboType"), ComboBox).SelectedValue = "DXF"
            CType(Control(form, "cboVersion"), ComboBox).SelectedValue = "ACAD2013"
            ' Under Mono, opening the written file in the desktop's viewer fails with this exception.
            Try
                Click(form, "btSave", output)
            Catch ex As ComponentModel.Win32Exception
            End Try
            Assert.Equal({"File DXF"}, shown)
            Assert.Contains("$ACADVER" & vbLf & "  1" & vbLf & "AC1027" & vbLf, IO.File.ReadAllText(output))
        End Using
    End Sub

    <Fact>
    Public Sub SalvaReportsErrors()
        Using form As New DxfConverter.Form1()
            form.Show()
            ' Saving with no source file gives a single message box.
            Click(form, "btSave")
            Assert.StartsWith("Impossibile convertire", Assert.Single(shown))

            Dim source As String = NewDrawing("senza versione.dxf", "")
            Dim output As String = IO.Path.Combine(IO.Path.GetTempPath(), "senza versione.dwg")
            IO.File.Delete(output)
            Click(form, "btOpen", source)
            Click(form, "btSave", output)
            ' Expected order: the save dialog with the default DWG filter, a generic error box,
            ' then the converter's error output ending in a newline, because this header has no
            ' $ACADVER.
            Assert.Equal({"File DWG", "Errore imprevisto durante la conversione!", "$ACADVER non trovato in " & source & Environment.NewLine}, shown)
            Assert.False(IO.File.Exists(output))

            ' A converter that writes more than a pipe holds: the form reads it all and doesn't hang.
            Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "convertitore loquace")).FullName
            Dim converter As String = IO.Path.Combine(folder, "DxfConverterCmd.exe")
            ' The script prints 70000 zeros through printf padding, and timeout bounds how long it
            ' can run.
            IO.File.WriteAllText(converter, "#!/bin/sh" & vbLf & "timeout 10 printf '%070000d' 0" & vbLf)
            Process.Start("chmod", "+x """ & converter & """").WaitForExit()
            Dim path As String = Environment.GetEnvironmentVariable("PATH")
            ' Prepending the folder makes a lookup through PATH find this script before any other
            ' DxfConverterCmd.exe.
            Environment.SetEnvironmentVariable("PATH", folder & IO.Path.PathSeparator & path)
            Try
                Click(form, "btSave", output)
            Finally
                Environment.SetEnvironmentVariable("PATH", path)
            End Try
            ' All 70000 characters arriving in one message box shows that the whole output was
            ' read.
            Assert.Equal({"File DWG", New String("0"c, 70000)}, shown)
        End Using
    End Sub
End Class
