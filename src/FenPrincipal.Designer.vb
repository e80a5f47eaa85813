<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FenPrincipal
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FenPrincipal))
        Me.BtnQuitter = New System.Windows.Forms.Button()
        Me.BtnVersion = New System.Windows.Forms.Button()
        Me.TitreAppli = New System.Windows.Forms.Label()
        Me.VersionAppli = New System.Windows.Forms.Label()
        Me.BtnDesinstallation = New System.Windows.Forms.Button()
        Me.LstElements = New System.Windows.Forms.ListView()
        Me.Sel = New System.Windows.Forms.ColumnHeader()
        Me.Type = New System.Windows.Forms.ColumnHeader()
        Me.Nom = New System.Windows.Forms.ColumnHeader()
        Me.Dossier = New System.Windows.Forms.ColumnHeader()
        Me.BtnDeselect = New System.Windows.Forms.Button()
        Me.BtnSelect = New System.Windows.Forms.Button()
        Me.IconeApp = New System.Windows.Forms.PictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChoixFich = New System.Windows.Forms.OpenFileDialog()
        Me.NomAppli = New System.Windows.Forms.TextBox()
        Me.LstApplis = New System.Windows.Forms.ComboBox()
        CType(Me.IconeApp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnQuitter
        '
        Me.BtnQuitter.Image = CType(resources.GetObject("BtnQuitter.Image"), System.Drawing.Image)
        Me.BtnQuitter.Location = New System.Drawing.Point(522, 406)
        Me.BtnQuitter.Name = "BtnQuitter"
        Me.BtnQuitter.Size = New System.Drawing.Size(100, 30)
        Me.BtnQuitter.TabIndex = 5
        Me.BtnQuitter.UseVisualStyleBackColor = True
        '
        'BtnVersion
        '
        Me.BtnVersion.Image = CType(resources.GetObject("BtnVersion.Image"), System.Drawing.Image)
        Me.BtnVersion.Location = New System.Drawing.Point(15, 406)
        Me.BtnVersion.Name = "BtnVersion"
        Me.BtnVersion.Size = New System.Drawing.Size(100, 30)
        Me.BtnVersion.TabIndex = 3
        Me.BtnVersion.UseVisualStyleBackColor = True
        '
        'TitreAppli
        '
        Me.TitreAppli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitreAppli.Location = New System.Drawing.Point(179, 9)
        Me.TitreAppli.Name = "TitreAppli"
        Me.TitreAppli.Size = New System.Drawing.Size(443, 23)
        Me.TitreAppli.TabIndex = 2
        Me.TitreAppli.Text = "Label1"
        Me.TitreAppli.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VersionAppli
        '
        Me.VersionAppli.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionAppli.Location = New System.Drawing.Point(136, 32)
        Me.VersionAppli.Name = "VersionAppli"
        Me.VersionAppli.Size = New System.Drawing.Size(487, 23)
        Me.VersionAppli.TabIndex = 3
        Me.VersionAppli.Text = "Label1"
        Me.VersionAppli.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BtnDesinstallation
        '
        Me.BtnDesinstallation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDesinstallation.Location = New System.Drawing.Point(199, 364)
        Me.BtnDesinstallation.Name = "BtnDesinstallation"
        Me.BtnDesinstallation.Size = New System.Drawing.Size(236, 71)
        Me.BtnDesinstallation.TabIndex = 4
        Me.BtnDesinstallation.Text = "desinst"
        Me.BtnDesinstallation.UseVisualStyleBackColor = True
        '
        'LstElements
        '
        Me.LstElements.CheckBoxes = True
        Me.LstElements.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Sel, Me.Type, Me.Nom, Me.Dossier})
        Me.LstElements.GridLines = True
        Me.LstElements.Location = New System.Drawing.Point(15, 74)
        Me.LstElements.Name = "LstElements"
        Me.LstElements.Size = New System.Drawing.Size(608, 278)
        Me.LstElements.TabIndex = 0
        Me.LstElements.UseCompatibleStateImageBehavior = False
        Me.LstElements.View = System.Windows.Forms.View.Details
        '
        'Sel
        '
        Me.Sel.Text = ""
        Me.Sel.Width = 20
        '
        'Type
        '
        Me.Type.Text = "type"
        Me.Type.Width = 80
        '
        'Nom
        '
        Me.Nom.Text = "nom"
        Me.Nom.Width = 150
        '
        'Dossier
        '
        Me.Dossier.Text = "doss"
        Me.Dossier.Width = 335
        '
        'BtnDeselect
        '
        Me.BtnDeselect.Location = New System.Drawing.Point(522, 364)
        Me.BtnDeselect.Name = "BtnDeselect"
        Me.BtnDeselect.Size = New System.Drawing.Size(100, 30)
        Me.BtnDeselect.TabIndex = 2
        Me.BtnDeselect.Text = "rien"
        Me.BtnDeselect.UseVisualStyleBackColor = True
        '
        'BtnSelect
        '
        Me.BtnSelect.Location = New System.Drawing.Point(15, 364)
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(100, 30)
        Me.BtnSelect.TabIndex = 1
        Me.BtnSelect.Text = "tout"
        Me.BtnSelect.UseVisualStyleBackColor = True
        '
        'IconeApp
        '
        Me.IconeApp.Image = CType(resources.GetObject("IconeApp.Image"), System.Drawing.Image)
        Me.IconeApp.Location = New System.Drawing.Point(15, 32)
        Me.IconeApp.Name = "IconeApp"
        Me.IconeApp.Size = New System.Drawing.Size(36, 32)
        Me.IconeApp.TabIndex = 6
        Me.IconeApp.TabStop = False
        '
        'ToolTip
        '
        Me.ToolTip.Active = False
        Me.ToolTip.IsBalloon = True
        Me.ToolTip.Tag = "Cacher"
        '
        'ChoixFich
        '
        Me.ChoixFich.AutoUpgradeEnabled = False
        Me.ChoixFich.DefaultExt = "dpq"
        Me.ChoixFich.Filter = "dpq|*.dpq"
        Me.ChoixFich.RestoreDirectory = True
        '
        'NomAppli
        '
        Me.NomAppli.Enabled = False
        Me.NomAppli.Location = New System.Drawing.Point(15, 8)
        Me.NomAppli.Name = "NomAppli"
        Me.NomAppli.Size = New System.Drawing.Size(122, 20)
        Me.NomAppli.TabIndex = 7
        '
        'LstApplis
        '
        Me.LstApplis.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LstApplis.FormattingEnabled = True
        Me.LstApplis.Location = New System.Drawing.Point(15, 8)
        Me.LstApplis.Name = "LstApplis"
        Me.LstApplis.Size = New System.Drawing.Size(127, 21)
        Me.LstApplis.TabIndex = 8
        Me.LstApplis.Visible = False
        '
        'FenPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 447)
        Me.Controls.Add(Me.LstApplis)
        Me.Controls.Add(Me.NomAppli)
        Me.Controls.Add(Me.IconeApp)
        Me.Controls.Add(Me.BtnSelect)
        Me.Controls.Add(Me.BtnDeselect)
        Me.Controls.Add(Me.LstElements)
        Me.Controls.Add(Me.BtnDesinstallation)
        Me.Controls.Add(Me.VersionAppli)
        Me.Controls.Add(Me.TitreAppli)
        Me.Controls.Add(Me.BtnVersion)
        Me.Controls.Add(Me.BtnQuitter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FenPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "Cacher"
        Me.Text = "Désinstallation"
        CType(Me.IconeApp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnQuitter As System.Windows.Forms.Button
    Friend WithEvents BtnVersion As System.Windows.Forms.Button
    Friend WithEvents TitreAppli As System.Windows.Forms.Label
    Friend WithEvents VersionAppli As System.Windows.Forms.Label
    Friend WithEvents BtnDesinstallation As System.Windows.Forms.Button
    Friend WithEvents LstElements As System.Windows.Forms.ListView
    Friend WithEvents Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents Nom As System.Windows.Forms.ColumnHeader
    Friend WithEvents Dossier As System.Windows.Forms.ColumnHeader
    Friend WithEvents Sel As System.Windows.Forms.ColumnHeader
    Friend WithEvents BtnDeselect As System.Windows.Forms.Button
    Friend WithEvents BtnSelect As System.Windows.Forms.Button
    Friend WithEvents IconeApp As PictureBox
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents ChoixFich As OpenFileDialog
    Friend WithEvents NomAppli As TextBox
    Friend WithEvents LstApplis As ComboBox
End Class
