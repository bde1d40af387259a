<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registra
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdFiles = New System.Windows.Forms.DataGridView()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.colFile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colResult = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFiles = New System.Windows.Forms.TextBox()
        Me.cmdAggiungi = New System.Windows.Forms.Button()
        Me.tblMain = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdSfoglia = New System.Windows.Forms.Button()
        Me.cmdRegistra = New System.Windows.Forms.Button()
        Me.tblBotton = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdElimina = New System.Windows.Forms.Button()
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblMain.SuspendLayout()
        Me.tblBotton.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdFiles
        '
        Me.grdFiles.AllowUserToAddRows = False
        Me.grdFiles.AllowUserToResizeColumns = False
        Me.grdFiles.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFiles.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdFiles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFiles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheck, Me.colFile, Me.colResult})
        Me.tblMain.SetColumnSpan(Me.grdFiles, 4)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFiles.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdFiles.Location = New System.Drawing.Point(3, 32)
        Me.grdFiles.MultiSelect = False
        Me.grdFiles.Name = "grdFiles"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFiles.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdFiles.RowHeadersVisible = False
        Me.grdFiles.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFiles.Size = New System.Drawing.Size(452, 288)
        Me.grdFiles.TabIndex = 0
        '
        'colCheck
        '
        Me.colCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colCheck.HeaderText = "Registra"
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 52
        '
        'colFile
        '
        Me.colFile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colFile.HeaderText = "File"
        Me.colFile.Name = "colFile"
        Me.colFile.ReadOnly = True
        '
        'colResult
        '
        Me.colResult.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.colResult.HeaderText = "Esito"
        Me.colResult.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Zoom
        Me.colResult.Name = "colResult"
        Me.colResult.ReadOnly = True
        Me.colResult.Width = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 29)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "File:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFiles
        '
        Me.txtFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFiles.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtFiles.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllSystemSources
        Me.txtFiles.Location = New System.Drawing.Point(35, 4)
        Me.txtFiles.Name = "txtFiles"
        Me.txtFiles.Size = New System.Drawing.Size(285, 20)
        Me.txtFiles.TabIndex = 2
        '
        'cmdAggiungi
        '
        Me.cmdAggiungi.Location = New System.Drawing.Point(380, 3)
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.Size = New System.Drawing.Size(75, 23)
        Me.cmdAggiungi.TabIndex = 4
        Me.cmdAggiungi.Text = "Aggiungi"
        Me.cmdAggiungi.UseVisualStyleBackColor = True
        '
        'tblMain
        '
        Me.tblMain.ColumnCount = 4
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblMain.Controls.Add(Me.Label1, 0, 0)
        Me.tblMain.Controls.Add(Me.grdFiles, 0, 1)
        Me.tblMain.Controls.Add(Me.cmdAggiungi, 3, 0)
        Me.tblMain.Controls.Add(Me.txtFiles, 1, 0)
        Me.tblMain.Controls.Add(Me.cmdSfoglia, 2, 0)
        Me.tblMain.Controls.Add(Me.tblBotton, 0, 2)
        Me.tblMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblMain.Location = New System.Drawing.Point(0, 0)
        Me.tblMain.Name = "tblMain"
        Me.tblMain.RowCount = 3
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblMain.Size = New System.Drawing.Size(458, 379)
        Me.tblMain.TabIndex = 5
        '
        'cmdSfoglia
        '
        Me.cmdSfoglia.Image = My.Resources.Resources.Open
        Me.cmdSfoglia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSfoglia.Location = New System.Drawing.Point(326, 3)
        Me.cmdSfoglia.Name = "cmdSfoglia"
        Me.cmdSfoglia.Size = New System.Drawing.Size(48, 23)
        Me.cmdSfoglia.TabIndex = 3
        Me.cmdSfoglia.Text = "Apri"
        Me.cmdSfoglia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSfoglia.UseVisualStyleBackColor = True
        '
        'cmdRegistra
        '
        Me.cmdRegistra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdRegistra.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegistra.Location = New System.Drawing.Point(229, 3)
        Me.cmdRegistra.Name = "cmdRegistra"
        Me.cmdRegistra.Size = New System.Drawing.Size(220, 44)
        Me.cmdRegistra.TabIndex = 5
        Me.cmdRegistra.Text = "Registra"
        Me.cmdRegistra.UseVisualStyleBackColor = True
        '
        'tblBotton
        '
        Me.tblBotton.ColumnCount = 2
        Me.tblMain.SetColumnSpan(Me.tblBotton, 4)
        Me.tblBotton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBotton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblBotton.Controls.Add(Me.cmdElimina, 0, 0)
        Me.tblBotton.Controls.Add(Me.cmdRegistra, 1, 0)
        Me.tblBotton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblBotton.Location = New System.Drawing.Point(3, 326)
        Me.tblBotton.Name = "tblBotton"
        Me.tblBotton.RowCount = 1
        Me.tblBotton.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tblBotton.Size = New System.Drawing.Size(452, 50)
        Me.tblBotton.TabIndex = 6
        '
        'cmdElimina
        '
        Me.cmdElimina.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdElimina.Location = New System.Drawing.Point(3, 3)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(220, 44)
        Me.cmdElimina.TabIndex = 6
        Me.cmdElimina.Text = "Elimina"
        Me.cmdElimina.UseVisualStyleBackColor = True
        '
        'Registra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 379)
        Me.Controls.Add(Me.tblMain)
        Me.Name = "Registra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registra oggetti COM"
        CType(Me.grdFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblMain.ResumeLayout(False)
        Me.tblMain.PerformLayout()
        Me.tblBotton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdFiles As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFiles As System.Windows.Forms.TextBox
    Friend WithEvents cmdSfoglia As System.Windows.Forms.Button
    Friend WithEvents cmdAggiungi As System.Windows.Forms.Button
    Friend WithEvents tblMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents colFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colResult As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents cmdRegistra As System.Windows.Forms.Button
    Friend WithEvents tblBotton As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmdElimina As System.Windows.Forms.Button

End Class
