Option Explicit On
Option Infer Off
Option Strict On

Namespace Progs.CBUpdate
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdateForm))
        Me.pgrAvancementFichier = New System.Windows.Forms.ProgressBar()
        Me.btnAnnuler = New System.Windows.Forms.Button()
        Me.lblTitre = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pgrAvancementGlobal = New System.Windows.Forms.ProgressBar()
        Me.lblAvancementFichier = New System.Windows.Forms.Label()
        Me.lblAvancementGlobal = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pgrAvancementFichier
        '
        resources.ApplyResources(Me.pgrAvancementFichier, "pgrAvancementFichier")
        Me.pgrAvancementFichier.Name = "pgrAvancementFichier"
        '
        'btnAnnuler
        '
        resources.ApplyResources(Me.btnAnnuler, "btnAnnuler")
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'lblTitre
        '
        resources.ApplyResources(Me.lblTitre, "lblTitre")
        Me.lblTitre.Name = "lblTitre"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.pgrAvancementGlobal)
        Me.GroupBox1.Controls.Add(Me.lblAvancementFichier)
        Me.GroupBox1.Controls.Add(Me.lblAvancementGlobal)
        Me.GroupBox1.Controls.Add(Me.pgrAvancementFichier)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'pgrAvancementGlobal
        '
        resources.ApplyResources(Me.pgrAvancementGlobal, "pgrAvancementGlobal")
        Me.pgrAvancementGlobal.Name = "pgrAvancementGlobal"
        '
        'lblAvancementFichier
        '
        resources.ApplyResources(Me.lblAvancementFichier, "lblAvancementFichier")
        Me.lblAvancementFichier.Name = "lblAvancementFichier"
        '
        'lblAvancementGlobal
        '
        resources.ApplyResources(Me.lblAvancementGlobal, "lblAvancementGlobal")
        Me.lblAvancementGlobal.Name = "lblAvancementGlobal"
        '
        'fUpdate
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitre)
        Me.Controls.Add(Me.btnAnnuler)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fUpdate"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pgrAvancementFichier As ProgressBar
    Friend WithEvents btnAnnuler As Button
    Friend WithEvents lblTitre As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblAvancementGlobal As Label
    Friend WithEvents pgrAvancementGlobal As ProgressBar
    Friend WithEvents lblAvancementFichier As Label
End Class
End Namespace
