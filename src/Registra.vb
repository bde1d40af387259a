' A form that collects COM library files in a grid and registers or unregisters the ticked ones by
' running regsvr32. Files reach the grid by drag-and-drop, by the browse dialog (an XML list is
' expanded into RegFile paths, any other file only fills the text box), by the Add button or by
' Enter in the text box. Each route ends in AggiungiFileDaRegistrare, which sets the three-column
' layout. The register and unregister handlers then read column 0 as the selection, column 1 as
' the path, and write a result icon plus a Boolean Tag into column 2.
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Xml

Public Class Registra

    Private Sub Registra_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Without AllowDrop the form never raises DragEnter or DragDrop.
        Me.AllowDrop = True
    End Sub

    Private Sub Registra_DragEnter(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        Dim strExt As String
        ' Accepts the drop as Copy as soon as any one dropped file ends in .dll or .ocx. The
        ' extension is lowercased first, so "X.DLL" matches. Otherwise the effect falls to None
        ' and the drop is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            For Each strFile As String In e.Data.GetData(DataFormats.FileDrop)
                strExt = Path.GetExtension(strFile).ToLower
                If strExt = ".dll" Or strExt = ".ocx" Then
                    e.Effect = DragDropEffects.Copy
                    Exit Sub
                End If
            Next
        End If
        e.Effect = DragDropEffects.None
    End Sub

    Private Sub Registra_DragDrop(sender As System.Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim strExt As String
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Each file is filtered again because a drop may mix types: dropping a.dll and b.txt
            ' adds only a.dll.
            For Each strFile As String In e.Data.GetData(DataFormats.FileDrop)
                strExt = Path.GetExtension(strFile).ToLower
                If strExt = ".dll" Or strExt = ".ocx" Then
                    AggiungiFileDaRegistrare(strFile)
                End If
            Next
            ' Refresh!!
            grdFiles.Update()
        End If
    End Sub

    Private Sub AggiungiFileDaRegistrare(strPath As String)
        ' Cells are indexed by position elsewhere: 0 is the checkbox (ticked by default), 1 is the
        ' path, and 2 is the status image, which starts as the Empty resource.
        Dim riga As New DataGridViewRow
        With riga
            .Cells.Add(New DataGridViewCheckBoxCell)
            .Cells(0).Value = True
            .Cells.Add(New DataGridViewTextBoxCell)
            .Cells(1).Value = strPath
            .Cells.Add(New DataGridViewImageCell)
            .Cells(2).Value = My.Resources.Empty
        End With
        grdFiles.Rows.Add(riga)
    End Sub

    Private Sub cmdSfoglia_Click(sender As System.Object, e As System.EventArgs) Handles cmdSfoglia.Click
        Dim fd As New OpenFileDialog
        With fd
            .Filter = "File da registrare o lista file (*.dll;*.ocx; *.xml)|*.dll;*.ocx;*.xml"
            .RestoreDirectory = True
            .Multiselect = False
        End With
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim strExt As String
            strExt = Path.GetExtension(fd.FileName).ToLower
            If strExt = ".xml" Then
                Dim lstFiles As New List(Of RegFile)
                ' XmlLoadFromFile fills lstFiles, and every listed path is added with no extension
                ' or existence check.
                XmlLoadFromFile(fd.FileName, lstFiles)
                For Each objFile As RegFile In lstFiles
                    AggiungiFileDaRegistrare(objFile.Path)
                Next
            Else
                txtFiles.Text = fd.FileName
            End If
        End If
    End Sub

    Private Sub cmdAggiungi_Click(sender As System.Object, e As System.EventArgs) Handles cmdAggiungi.Click
        ' A path that does not exist is ignored, but the box is cleared either way.
        If File.Exists(txtFiles.Text) Then
            AggiungiFileDaRegistrare(txtFiles.Text)
        End If
        txtFiles.Text = String.Empty
    End Sub

    Private Sub cmdRegistra_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegistra.Click
        For Each riga As DataGridViewRow In grdFiles.Rows
            If riga.Cells(0).Value = True Then
                Dim objProcess As System.Diagnostics.Process
                ' /s keeps regsvr32 silent, and the quotes keep paths with spaces intact.
                ' WaitForExit makes rows run one after another and blocks the form meanwhile. Exit
                ' code 0 shows Ok, and anything else shows Failed.
                objProcess = System.Diagnostics.Process.Start("regsvr32", "/s """ & riga.Cells(1).Value & """")
                objProcess.WaitForExit()
                If objProcess.ExitCode = 0 Then
                    riga.Cells(2).Value = My.Resources.Ok
                    riga.Cells(2).Tag = True
                Else
                    riga.Cells(2).Value = My.Resources.Failed
                    riga.Cells(2).Tag = False
                End If
                objProcess.Dispose()
            End If
        Next
    End Sub

    Private Sub cmdElimina_Click(sender As System.Object, e As System.EventArgs) Handles cmdElimina.Click
        For Each riga As DataGridViewRow In grdFiles.Rows
            If riga.Cells(0).Value = True Then
                Dim objProcess As System.Diagnostics.Process
                ' Same as registration, with /u to unregister.
                objProcess = System.Diagnostics.Process.Start("regsvr32", "/u /s """ & riga.Cells(1).Value & """")
                objProcess.WaitForExit()
                If objProcess.ExitCode = 0 Then
                    riga.Cells(2).Value = My.Resources.Ok
                    riga.Cells(2).Tag = True
                Else
                    riga.Cells(2).Value = My.Resources.Failed
                    riga.Cells(2).Tag = False
                End If
                objProcess.Dispose()
            End If
        Next
    End Sub

    Private Sub grdFiles_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFiles.CellDoubleClick
        ' Double-clicking the header gives RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        ' Runs without /s, so regsvr32 shows its own message, and the grid's status is not
        ' updated.
        Shell("regsvr32 """ & grdFiles(1, e.RowIndex).Value & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub txtFiles_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFiles.KeyDown
        ' Only an existing .dll or .ocx is added on Enter; any other text stays in the box.
        If e.KeyCode = Keys.Enter AndAlso File.Exists(txtFiles.Text) Then
            Dim strExt As String
            strExt = Path.GetExtension(txtFiles.Text).ToLower
            If strExt = ".dll" Or strExt = ".ocx" Then
                AggiungiFileDaRegistrare(txtFiles.Text)
                txtFiles.Text = String.Empty
            End If
        End If
    End Sub

End Class
