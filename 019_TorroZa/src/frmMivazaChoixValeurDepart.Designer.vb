<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMivazaChoixValeurDepart
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblFichier As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents lvDonnees As System.Windows.Forms.ListView
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNumeroSerie As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPoidsMoment As System.Windows.Forms.ColumnHeader

    ''' <exclude/>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' REMARQUE : la procédure suivante est requise par le Concepteur Windows Form.
    'Elle peut être modifiée à l'aide du Concepteur Windows Form. 
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    ''' <exclude/>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblFichier = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lvDonnees = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colNumeroSerie = New System.Windows.Forms.ColumnHeader
        Me.colPoidsMoment = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lblFichier
        '
        Me.lblFichier.AutoSize = True
        Me.lblFichier.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFichier.Location = New System.Drawing.Point(129, 9)
        Me.lblFichier.Name = "lblFichier"
        Me.lblFichier.Size = New System.Drawing.Size(157, 20)
        Me.lblFichier.TabIndex = 0
        Me.lblFichier.Text = "Fichier : xxxxxx.bat"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(327, 497)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 33)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Annuler"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(12, 497)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 33)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lvDonnees
        '
        Me.lvDonnees.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colNumeroSerie, Me.colPoidsMoment})
        Me.lvDonnees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvDonnees.FullRowSelect = True
        Me.lvDonnees.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvDonnees.Location = New System.Drawing.Point(12, 41)
        Me.lvDonnees.MultiSelect = False
        Me.lvDonnees.Name = "lvDonnees"
        Me.lvDonnees.ShowGroups = False
        Me.lvDonnees.Size = New System.Drawing.Size(390, 450)
        Me.lvDonnees.TabIndex = 0
        Me.lvDonnees.UseCompatibleStateImageBehavior = False
        Me.lvDonnees.View = System.Windows.Forms.View.Details
        '
        'colIndex
        '
        Me.colIndex.Text = "Index"
        '
        'colNumeroSerie
        '
        Me.colNumeroSerie.Text = "Numéro de série"
        Me.colNumeroSerie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colNumeroSerie.Width = 150
        '
        'colPoidsMoment
        '
        Me.colPoidsMoment.Text = "Poids moment"
        Me.colPoidsMoment.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colPoidsMoment.Width = 150
        '
        'frmMivazaChoixValeurDepart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.lvDonnees)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.lblFichier)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMivazaChoixValeurDepart"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choix de la valeur de départ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
