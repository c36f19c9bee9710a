<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.Label = New System.Windows.Forms.ToolStripStatusLabel
        Me.ProgressBar = New System.Windows.Forms.ToolStripProgressBar
        Me.ComboBox = New System.Windows.Forms.ComboBox
        Me.MeshesButton = New System.Windows.Forms.CheckBox
        Me.Lancer = New System.Windows.Forms.Button
        Me.Chemin = New System.Windows.Forms.Button
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "Sélectionnez le chemin vers le dossier du jeu"
        Me.FolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowserDialog.SelectedPath = "C:\Program Files"
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Label, Me.ProgressBar})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 41)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(538, 22)
        Me.StatusStrip.TabIndex = 1
        Me.StatusStrip.Text = "StatusStrip"
        '
        'Label
        '
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(523, 17)
        Me.Label.Spring = True
        Me.Label.Text = "Chemin non défini."
        Me.Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar
        '
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(100, 16)
        Me.ProgressBar.Visible = False
        '
        'ComboBox
        '
        Me.ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox.Enabled = False
        Me.ComboBox.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox.FormattingEnabled = True
        Me.ComboBox.ItemHeight = 16
        Me.ComboBox.Location = New System.Drawing.Point(114, 9)
        Me.ComboBox.Name = "ComboBox"
        Me.ComboBox.Size = New System.Drawing.Size(178, 24)
        Me.ComboBox.TabIndex = 2
        '
        'MeshesButton
        '
        Me.MeshesButton.AutoSize = True
        Me.MeshesButton.Checked = True
        Me.MeshesButton.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MeshesButton.Enabled = False
        Me.MeshesButton.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeshesButton.Location = New System.Drawing.Point(441, 14)
        Me.MeshesButton.Name = "MeshesButton"
        Me.MeshesButton.Size = New System.Drawing.Size(85, 17)
        Me.MeshesButton.TabIndex = 3
        Me.MeshesButton.Text = "Meshes only"
        Me.MeshesButton.UseVisualStyleBackColor = True
        '
        'Lancer
        '
        Me.Lancer.Enabled = False
        Me.Lancer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lancer.Location = New System.Drawing.Point(320, 9)
        Me.Lancer.Name = "Lancer"
        Me.Lancer.Size = New System.Drawing.Size(97, 24)
        Me.Lancer.TabIndex = 4
        Me.Lancer.Text = "View Model"
        Me.Lancer.UseVisualStyleBackColor = True
        '
        'Chemin
        '
        Me.Chemin.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chemin.Location = New System.Drawing.Point(12, 9)
        Me.Chemin.Name = "Chemin"
        Me.Chemin.Size = New System.Drawing.Size(75, 24)
        Me.Chemin.TabIndex = 5
        Me.Chemin.Text = "Chemin"
        Me.Chemin.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(538, 63)
        Me.Controls.Add(Me.Chemin)
        Me.Controls.Add(Me.Lancer)
        Me.Controls.Add(Me.MeshesButton)
        Me.Controls.Add(Me.ComboBox)
        Me.Controls.Add(Me.StatusStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "UmodelGUI"
        Me.TopMost = True
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents Label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents MeshesButton As System.Windows.Forms.CheckBox
    Friend WithEvents Lancer As System.Windows.Forms.Button
    Friend WithEvents Chemin As System.Windows.Forms.Button
    Friend WithEvents ProgressBar As System.Windows.Forms.ToolStripProgressBar

End Class
