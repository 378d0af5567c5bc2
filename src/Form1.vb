' Lets the user pick a DXF file, choose an output type and version, and run the external
' DxfConverterCmd.exe on it. Form1_Load binds both combo boxes to key/value lists. The save
' handler reads their selected values to build the save-dialog filter and the converter's command
' line. It then shows the exit status and any captured output, and opens the result.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms

Public Partial Class Form1
    ''' <summary>
    ''' Key is the caption shown in the combo box; Value is the code passed to the converter, which
    ''' is also used as the save extension.
    ''' </summary>
    Private mlstTypes As New List(Of KeyValuePair(Of String, String))
    Private mlstVersions As New List(Of KeyValuePair(Of String, String))

    ''' <summary>
    ''' Apri un file
    ''' </summary>
    Private Sub btOpen_Click(sender As Object, e As EventArgs) Handles btOpen.Click
        Dim ofd As New OpenFileDialog()
        With ofd
            .Filter = "File DXF|*.dxf"
            .CheckFileExists = true
            .Multiselect = false
        End With

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtInput.Text = ofd.FileName
        End If
    End Sub

    ''' <summary>
    ''' Salva
    ''' </summary>
    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        If Not System.IO.File.Exists(txtInput.Text) Then
            MessageBox.Show("Impossibile convertire un file esistente, verificare che il file esistea prima di procedere alla conversione", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim sfd As New SaveFileDialog
        With sfd
            ' The filter comes from the type code, so "DWG" gives "File DWG|*.DWG".
            .Filter = "File " & cboType.SelectedValue & "|*." & cboType.SelectedValue
        End With
        If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' For a.dxf, b.dwg, ACAD2004 and DWG the arguments are "a.dxf" "b.dwg" ACAD2004 DWG.
            ' The paths are quoted so spaces in them survive, while the codes contain no spaces.
            Dim psi As New ProcessStartInfo("DxfConverterCmd.exe", """" + txtInput.Text + """ """ + sfd.FileName + """ " + cboVersion.SelectedValue.ToString() + " " + cboType.SelectedValue.ToString())
            Dim sError As String = String.Empty
            Dim iExitCode As Integer = 0
            ' Redirecting the output streams requires UseShellExecute to be False.
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            psi.RedirectStandardError = True
            psi.CreateNoWindow = True

            Using p As Process = Process.Start(psi)
                ' Both streams are read while the converter runs, so it never waits on a full pipe.
                Dim tErr As Task(Of String) = p.StandardError.ReadToEndAsync()
                Dim sOut As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                ' Standard output and standard error are joined, so any text the converter writes
                ' is shown below, even when it exits with 0.
                sError = sOut + tErr.Result
                iExitCode = p.ExitCode
            End Using

            ' The exit-code check and the output check are independent, so both message boxes can
            ' appear for one run.
            If iExitCode <> 0 Then
                MessageBox.Show("Errore imprevisto durante la conversione!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If sError.Length > 0 Then
                MessageBox.Show(sError, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If System.IO.File.Exists(sfd.FileName) Then
                ' Starts the saved file through its file association; this is skipped when no
                ' output file exists.
                Process.Start(sfd.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prima visualizzazione
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mlstTypes.Add(New KeyValuePair(Of String, String)("Dxf", "DXF"))
        mlstTypes.Add(New KeyValuePair(Of String, String)("Dwg", "DWG"))
        cboType.ValueMember = "Value"
        cboType.DisplayMember = "Key"
        cboType.DataSource = mlstTypes
        ' Set after DataSource so the item whose Value is "DWG" can be found and selected.
        cboType.SelectedValue = "DWG"

        mlstVersions.Add(New KeyValuePair(Of String, String)("AutoCAD 2000", "ACAD2000"))
        mlstVersions.Add(New KeyValuePair(Of String, String)("AutoCAD 2004", "ACAD2004"))
        mlstVersions.Add(New KeyValuePair(Of String, String)("AutoCAD 2007", "ACAD2007"))
        mlstVersions.Add(New KeyValuePair(Of String, String)("AutoCAD 2010", "ACAD2010"))
        mlstVersions.Add(New KeyValuePair(Of String, String)("AutoCAD 2013", "ACAD2013"))
        cboVersion.ValueMember = "Value"
        cboVersion.DisplayMember = "Key"
        cboVersion.DataSource = mlstVersions
        cboVersion.SelectedValue = "ACAD2004"
    End Sub
End Class
