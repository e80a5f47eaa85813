<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FenVersion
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
        Me.TitreProg = New System.Windows.Forms.Label()
        Me.VersionProg = New System.Windows.Forms.Label()
        Me.CopyrightProg = New System.Windows.Forms.Label()
        Me.LibLangue = New System.Windows.Forms.Label()
        Me.LstLangues = New System.Windows.Forms.ComboBox()
        Me.ChkBulles = New System.Windows.Forms.CheckBox()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TitreProg
        '
        Me.TitreProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitreProg.Location = New System.Drawing.Point(12, 9)
        Me.TitreProg.Name = "TitreProg"
        Me.TitreProg.Size = New System.Drawing.Size(310, 23)
        Me.TitreProg.TabIndex = 0
        Me.TitreProg.Text = "Label1"
        '
        'VersionProg
        '
        Me.VersionProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionProg.Location = New System.Drawing.Point(12, 35)
        Me.VersionProg.Name = "VersionProg"
        Me.VersionProg.Size = New System.Drawing.Size(310, 23)
        Me.VersionProg.TabIndex = 1
        Me.VersionProg.Text = "Label1"
        '
        'CopyrightProg
        '
        Me.CopyrightProg.Location = New System.Drawing.Point(12, 61)
        Me.CopyrightProg.Name = "CopyrightProg"
        Me.CopyrightProg.Size = New System.Drawing.Size(310, 23)
        Me.CopyrightProg.TabIndex = 2
        Me.CopyrightProg.Text = "Label1"
        '
        'LibLangue
        '
        Me.LibLangue.Location = New System.Drawing.Point(12, 98)
        Me.LibLangue.Name = "LibLangue"
        Me.LibLangue.Size = New System.Drawing.Size(120, 21)
        Me.LibLangue.TabIndex = 3
        Me.LibLangue.Text = "langue"
        '
        'LstLangues
        '
        Me.LstLangues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LstLangues.FormattingEnabled = True
        Me.LstLangues.Location = New System.Drawing.Point(138, 95)
        Me.LstLangues.Name = "LstLangues"
        Me.LstLangues.Size = New System.Drawing.Size(184, 21)
        Me.LstLangues.TabIndex = 4
        '
        'ChkBulles
        '
        Me.ChkBulles.Location = New System.Drawing.Point(12, 127)
        Me.ChkBulles.Name = "ChkBulles"
        Me.ChkBulles.Size = New System.Drawing.Size(310, 23)
        Me.ChkBulles.TabIndex = 5
        Me.ChkBulles.Text = "bulles"
        Me.ChkBulles.UseVisualStyleBackColor = True
        '
        'BtnOk
        '
        Me.BtnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOk.Location = New System.Drawing.Point(222, 160)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(100, 30)
        Me.BtnOk.TabIndex = 6
        Me.BtnOk.Text = "OK"
        Me.BtnOk.UseVisualStyleBackColor = True
        '
        'FenVersion
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(334, 202)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.ChkBulles)
        Me.Controls.Add(Me.LstLangues)
        Me.Controls.Add(Me.LibLangue)
        Me.Controls.Add(Me.CopyrightProg)
        Me.Controls.Add(Me.VersionProg)
        Me.Controls.Add(Me.TitreProg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FenVersion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Version"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TitreProg As System.Windows.Forms.Label
    Friend WithEvents VersionProg As System.Windows.Forms.Label
    Friend WithEvents CopyrightProg As System.Windows.Forms.Label
    Friend WithEvents LibLangue As System.Windows.Forms.Label
    Friend WithEvents LstLangues As ComboBox
    Friend WithEvents ChkBulles As CheckBox
    Friend WithEvents BtnOk As System.Windows.Forms.Button
End Class
