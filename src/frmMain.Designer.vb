<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim labelN As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.mfgNets = New System.Windows.Forms.DataGridView()
        Me.colNetwork = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtLanDir = New System.Windows.Forms.TextBox()
        Me.btnGetLanDir = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.mfgMain = New System.Windows.Forms.DataGridView()
        Me.colFile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colEsito = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colData = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        labelN = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.mfgNets, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.mfgMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'labelN
        '
        labelN.AutoSize = True
        labelN.Location = New System.Drawing.Point(14, 9)
        labelN.Name = "labelN"
        labelN.Size = New System.Drawing.Size(169, 13)
        labelN.TabIndex = 21
        labelN.Text = "Where I'll save Lan received files?"
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(14, 133)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(92, 13)
        Label1.TabIndex = 26
        Label1.Text = "Allowed Networks"
        Label1.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(3, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(781, 304)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Label1)
        Me.TabPage1.Controls.Add(Me.btnSave)
        Me.TabPage1.Controls.Add(Me.mfgNets)
        Me.TabPage1.Controls.Add(labelN)
        Me.TabPage1.Controls.Add(Me.txtLanDir)
        Me.TabPage1.Controls.Add(Me.btnGetLanDir)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(773, 278)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Settings"
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(681, 237)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(83, 35)
        Me.btnSave.TabIndex = 25
        Me.btnSave.TabStop = False
        Me.btnSave.Text = "save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'mfgNets
        '
        Me.mfgNets.AllowUserToAddRows = False
        Me.mfgNets.AllowUserToDeleteRows = False
        Me.mfgNets.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.mfgNets.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.mfgNets.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNetwork, Me.colCheck})
        Me.mfgNets.Location = New System.Drawing.Point(17, 158)
        Me.mfgNets.Name = "mfgNets"
        Me.mfgNets.RowHeadersVisible = False
        Me.mfgNets.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.mfgNets.Size = New System.Drawing.Size(526, 114)
        Me.mfgNets.TabIndex = 24
        Me.mfgNets.Visible = False
        '
        'colNetwork
        '
        Me.colNetwork.HeaderText = "Network"
        Me.colNetwork.Name = "colNetwork"
        Me.colNetwork.ReadOnly = True
        Me.colNetwork.Width = 200
        '
        'colCheck
        '
        Me.colCheck.HeaderText = "Allowed"
        Me.colCheck.Name = "colCheck"
        Me.colCheck.Width = 50
        '
        'txtLanDir
        '
        Me.txtLanDir.Location = New System.Drawing.Point(17, 25)
        Me.txtLanDir.Name = "txtLanDir"
        Me.txtLanDir.Size = New System.Drawing.Size(500, 20)
        Me.txtLanDir.TabIndex = 22
        '
        'btnGetLanDir
        '
        Me.btnGetLanDir.Location = New System.Drawing.Point(549, 10)
        Me.btnGetLanDir.Name = "btnGetLanDir"
        Me.btnGetLanDir.Size = New System.Drawing.Size(83, 35)
        Me.btnGetLanDir.TabIndex = 23
        Me.btnGetLanDir.TabStop = False
        Me.btnGetLanDir.Text = "Choose"
        Me.btnGetLanDir.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.btnOpen)
        Me.TabPage2.Controls.Add(Me.btnDel)
        Me.TabPage2.Controls.Add(Me.txtFile)
        Me.TabPage2.Controls.Add(Me.ProgressBar1)
        Me.TabPage2.Controls.Add(Me.mfgMain)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(773, 278)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Status"
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Location = New System.Drawing.Point(671, 237)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(83, 35)
        Me.btnOpen.TabIndex = 27
        Me.btnOpen.TabStop = False
        Me.btnOpen.Text = "Open Folder"
        Me.btnOpen.UseVisualStyleBackColor = True
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDel.Location = New System.Drawing.Point(671, 177)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(83, 35)
        Me.btnDel.TabIndex = 26
        Me.btnDel.TabStop = False
        Me.btnDel.Text = "Clear"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(15, 223)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(315, 20)
        Me.txtFile.TabIndex = 23
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(15, 249)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(572, 23)
        Me.ProgressBar1.TabIndex = 1
        '
        'mfgMain
        '
        Me.mfgMain.AllowUserToAddRows = False
        Me.mfgMain.AllowUserToDeleteRows = False
        Me.mfgMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mfgMain.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.mfgMain.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFile, Me.colEsito, Me.colData})
        Me.mfgMain.Location = New System.Drawing.Point(6, 6)
        Me.mfgMain.Name = "mfgMain"
        Me.mfgMain.ReadOnly = True
        Me.mfgMain.RowHeadersVisible = False
        Me.mfgMain.Size = New System.Drawing.Size(659, 206)
        Me.mfgMain.TabIndex = 0
        '
        'colFile
        '
        Me.colFile.HeaderText = "File"
        Me.colFile.Name = "colFile"
        Me.colFile.ReadOnly = True
        Me.colFile.Width = 300
        '
        'colEsito
        '
        Me.colEsito.HeaderText = "Esito"
        Me.colEsito.Name = "colEsito"
        Me.colEsito.ReadOnly = True
        '
        'colData
        '
        Me.colData.HeaderText = "Data"
        Me.colData.Name = "colData"
        Me.colData.ReadOnly = True
        Me.colData.Width = 150
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.RichTextBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(773, 278)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Help"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(5, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(759, 270)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = ""
        Me.RichTextBox1.WordWrap = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.RichTextBox2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(773, 278)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "EULA"
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBox2.Location = New System.Drawing.Point(7, 4)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(759, 270)
        Me.RichTextBox2.TabIndex = 2
        Me.RichTextBox2.Text = resources.GetString("RichTextBox2.Text")
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(14, 58)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(196, 13)
        Label2.TabIndex = 27
        Label2.Text = "My Name (as shown on remote devices)"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(17, 74)
        Me.txtName.MaxLength = 10
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(148, 20)
        Me.txtName.TabIndex = 28
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(783, 319)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "AppLoadWin"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.mfgNets, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.mfgMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents mfgNets As System.Windows.Forms.DataGridView
    Friend WithEvents colNetwork As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtLanDir As System.Windows.Forms.TextBox
    Friend WithEvents btnGetLanDir As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents mfgMain As System.Windows.Forms.DataGridView
    Friend WithEvents colFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEsito As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox

End Class
