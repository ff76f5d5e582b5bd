<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fUtility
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fUtility))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbServers = New System.Windows.Forms.ListBox()
        Me.bIstanze = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.bArresta = New System.Windows.Forms.Button()
        Me.bAvvia = New System.Windows.Forms.Button()
        Me.lbServizi = New System.Windows.Forms.ListBox()
        Me.bServizi = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tbScript = New System.Windows.Forms.TextBox()
        Me.bTesto = New System.Windows.Forms.Button()
        Me.bEsegui = New System.Windows.Forms.Button()
        Me.ofdDB = New System.Windows.Forms.OpenFileDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbComp = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbServers)
        Me.GroupBox1.Controls.Add(Me.bIstanze)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(341, 115)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Istanze Server"
        '
        'lbServers
        '
        Me.lbServers.FormattingEnabled = True
        Me.lbServers.Location = New System.Drawing.Point(103, 20)
        Me.lbServers.Name = "lbServers"
        Me.lbServers.Size = New System.Drawing.Size(232, 82)
        Me.lbServers.TabIndex = 2
        '
        'bIstanze
        '
        Me.bIstanze.Location = New System.Drawing.Point(7, 20)
        Me.bIstanze.Name = "bIstanze"
        Me.bIstanze.Size = New System.Drawing.Size(90, 23)
        Me.bIstanze.TabIndex = 1
        Me.bIstanze.Text = "Elenca Istanze"
        Me.bIstanze.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.bArresta)
        Me.GroupBox2.Controls.Add(Me.bAvvia)
        Me.GroupBox2.Controls.Add(Me.lbServizi)
        Me.GroupBox2.Controls.Add(Me.bServizi)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(341, 115)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Servizi"
        '
        'bArresta
        '
        Me.bArresta.Location = New System.Drawing.Point(7, 80)
        Me.bArresta.Name = "bArresta"
        Me.bArresta.Size = New System.Drawing.Size(90, 23)
        Me.bArresta.TabIndex = 4
        Me.bArresta.Text = "Arresta Servizio"
        Me.bArresta.UseVisualStyleBackColor = True
        '
        'bAvvia
        '
        Me.bAvvia.Location = New System.Drawing.Point(7, 50)
        Me.bAvvia.Name = "bAvvia"
        Me.bAvvia.Size = New System.Drawing.Size(90, 23)
        Me.bAvvia.TabIndex = 3
        Me.bAvvia.Text = "Avvia Servizio"
        Me.bAvvia.UseVisualStyleBackColor = True
        '
        'lbServizi
        '
        Me.lbServizi.FormattingEnabled = True
        Me.lbServizi.Location = New System.Drawing.Point(103, 20)
        Me.lbServizi.Name = "lbServizi"
        Me.lbServizi.Size = New System.Drawing.Size(232, 82)
        Me.lbServizi.TabIndex = 2
        '
        'bServizi
        '
        Me.bServizi.Location = New System.Drawing.Point(7, 20)
        Me.bServizi.Name = "bServizi"
        Me.bServizi.Size = New System.Drawing.Size(90, 23)
        Me.bServizi.TabIndex = 1
        Me.bServizi.Text = "Elenca Servizi"
        Me.bServizi.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tbScript)
        Me.GroupBox3.Controls.Add(Me.bTesto)
        Me.GroupBox3.Controls.Add(Me.bEsegui)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 271)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(341, 101)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Esecuzione Script"
        '
        'tbScript
        '
        Me.tbScript.Location = New System.Drawing.Point(7, 48)
        Me.tbScript.Multiline = True
        Me.tbScript.Name = "tbScript"
        Me.tbScript.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tbScript.Size = New System.Drawing.Size(327, 47)
        Me.tbScript.TabIndex = 2
        '
        'bTesto
        '
        Me.bTesto.Location = New System.Drawing.Point(103, 19)
        Me.bTesto.Name = "bTesto"
        Me.bTesto.Size = New System.Drawing.Size(92, 23)
        Me.bTesto.TabIndex = 1
        Me.bTesto.Text = "Esegui Testo"
        Me.bTesto.UseVisualStyleBackColor = True
        '
        'bEsegui
        '
        Me.bEsegui.Location = New System.Drawing.Point(7, 19)
        Me.bEsegui.Name = "bEsegui"
        Me.bEsegui.Size = New System.Drawing.Size(90, 23)
        Me.bEsegui.TabIndex = 0
        Me.bEsegui.Text = "Esegui Da File"
        Me.bEsegui.UseVisualStyleBackColor = True
        '
        'ofdDB
        '
        Me.ofdDB.FileName = "OpenFileDialog1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Nome Computer:"
        '
        'tbComp
        '
        Me.tbComp.Location = New System.Drawing.Point(101, 6)
        Me.tbComp.Name = "tbComp"
        Me.tbComp.Size = New System.Drawing.Size(177, 20)
        Me.tbComp.TabIndex = 6
        '
        'fUtility
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 378)
        Me.Controls.Add(Me.tbComp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fUtility"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sql Server Utilities"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bIstanze As System.Windows.Forms.Button
    Friend WithEvents lbServers As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbServizi As System.Windows.Forms.ListBox
    Friend WithEvents bServizi As System.Windows.Forms.Button
    Friend WithEvents bArresta As System.Windows.Forms.Button
    Friend WithEvents bAvvia As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents bTesto As System.Windows.Forms.Button
    Friend WithEvents bEsegui As System.Windows.Forms.Button
    Friend WithEvents ofdDB As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbScript As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbComp As System.Windows.Forms.TextBox

End Class
