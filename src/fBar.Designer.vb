<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fBar
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pbAvanza = New System.Windows.Forms.ProgressBar()
        Me.lAvanza = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'pbAvanza
        '
        Me.pbAvanza.Location = New System.Drawing.Point(12, 40)
        Me.pbAvanza.Name = "pbAvanza"
        Me.pbAvanza.Size = New System.Drawing.Size(354, 23)
        Me.pbAvanza.TabIndex = 0
        '
        'lAvanza
        '
        Me.lAvanza.Location = New System.Drawing.Point(12, 17)
        Me.lAvanza.Name = "lAvanza"
        Me.lAvanza.Size = New System.Drawing.Size(354, 17)
        Me.lAvanza.TabIndex = 1
        Me.lAvanza.Text = "Label1"
        Me.lAvanza.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 77)
        Me.ControlBox = False
        Me.Controls.Add(Me.lAvanza)
        Me.Controls.Add(Me.pbAvanza)
        Me.Name = "fBar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avanzamento Installazione Database"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbAvanza As System.Windows.Forms.ProgressBar
    Friend WithEvents lAvanza As System.Windows.Forms.Label
End Class
