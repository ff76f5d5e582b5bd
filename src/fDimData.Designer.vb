<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fDimData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fDimData))
        Me.bOk = New System.Windows.Forms.Button()
        Me.gbDati = New System.Windows.Forms.GroupBox()
        Me.bNuovoArchivia = New System.Windows.Forms.Button()
        Me.bNuovoElimina = New System.Windows.Forms.Button()
        Me.lPerc = New System.Windows.Forms.Label()
        Me.pbDim = New System.Windows.Forms.ProgressBar()
        Me.ldim = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.gbConf = New System.Windows.Forms.GroupBox()
        Me.lPercConf = New System.Windows.Forms.Label()
        Me.pbDimConf = New System.Windows.Forms.ProgressBar()
        Me.ldimConf = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbArchivi = New System.Windows.Forms.GroupBox()
        Me.bEliminaArchivio = New System.Windows.Forms.Button()
        Me.lbArchivi = New System.Windows.Forms.ListBox()
        Me.lPronto = New System.Windows.Forms.Label()
        Me.gbDati.SuspendLayout()
        Me.gbConf.SuspendLayout()
        Me.gbArchivi.SuspendLayout()
        Me.SuspendLayout()
        '
        'bOk
        '
        Me.bOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOk.Location = New System.Drawing.Point(292, 292)
        Me.bOk.Name = "bOk"
        Me.bOk.Size = New System.Drawing.Size(75, 23)
        Me.bOk.TabIndex = 0
        Me.bOk.Text = "Ok"
        Me.bOk.UseVisualStyleBackColor = True
        '
        'gbDati
        '
        Me.gbDati.Controls.Add(Me.bNuovoArchivia)
        Me.gbDati.Controls.Add(Me.bNuovoElimina)
        Me.gbDati.Controls.Add(Me.lPerc)
        Me.gbDati.Controls.Add(Me.pbDim)
        Me.gbDati.Controls.Add(Me.ldim)
        Me.gbDati.Controls.Add(Me.label1)
        Me.gbDati.Location = New System.Drawing.Point(12, 12)
        Me.gbDati.Name = "gbDati"
        Me.gbDati.Size = New System.Drawing.Size(173, 150)
        Me.gbDati.TabIndex = 1
        Me.gbDati.TabStop = False
        Me.gbDati.Text = "Dati"
        '
        'bNuovoArchivia
        '
        Me.bNuovoArchivia.BackgroundImage = CType(resources.GetObject("bNuovoArchivia.BackgroundImage"), System.Drawing.Image)
        Me.bNuovoArchivia.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bNuovoArchivia.Location = New System.Drawing.Point(41, 113)
        Me.bNuovoArchivia.Name = "bNuovoArchivia"
        Me.bNuovoArchivia.Size = New System.Drawing.Size(29, 29)
        Me.bNuovoArchivia.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.bNuovoArchivia, "Crea nuovo Database Dati ed archivia quello corrente")
        Me.bNuovoArchivia.UseVisualStyleBackColor = True
        '
        'bNuovoElimina
        '
        Me.bNuovoElimina.BackgroundImage = CType(resources.GetObject("bNuovoElimina.BackgroundImage"), System.Drawing.Image)
        Me.bNuovoElimina.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.bNuovoElimina.Location = New System.Drawing.Point(6, 113)
        Me.bNuovoElimina.Name = "bNuovoElimina"
        Me.bNuovoElimina.Size = New System.Drawing.Size(29, 29)
        Me.bNuovoElimina.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.bNuovoElimina, "Crea nuovo Database Dati ed elimina quello corrente")
        Me.bNuovoElimina.UseVisualStyleBackColor = True
        '
        'lPerc
        '
        Me.lPerc.Location = New System.Drawing.Point(9, 57)
        Me.lPerc.Name = "lPerc"
        Me.lPerc.Size = New System.Drawing.Size(154, 13)
        Me.lPerc.TabIndex = 3
        Me.lPerc.Text = "0%"
        Me.lPerc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbDim
        '
        Me.pbDim.Location = New System.Drawing.Point(9, 73)
        Me.pbDim.Name = "pbDim"
        Me.pbDim.Size = New System.Drawing.Size(154, 23)
        Me.pbDim.TabIndex = 2
        '
        'ldim
        '
        Me.ldim.AutoSize = True
        Me.ldim.Location = New System.Drawing.Point(77, 28)
        Me.ldim.Name = "ldim"
        Me.ldim.Size = New System.Drawing.Size(27, 13)
        Me.ldim.TabIndex = 1
        Me.ldim.Text = "0KB"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(6, 28)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(65, 13)
        Me.label1.TabIndex = 0
        Me.label1.Text = "Dimensione:"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbConf
        '
        Me.gbConf.Controls.Add(Me.lPercConf)
        Me.gbConf.Controls.Add(Me.pbDimConf)
        Me.gbConf.Controls.Add(Me.ldimConf)
        Me.gbConf.Controls.Add(Me.Label4)
        Me.gbConf.Location = New System.Drawing.Point(194, 12)
        Me.gbConf.Name = "gbConf"
        Me.gbConf.Size = New System.Drawing.Size(173, 150)
        Me.gbConf.TabIndex = 4
        Me.gbConf.TabStop = False
        Me.gbConf.Text = "Configurazione"
        '
        'lPercConf
        '
        Me.lPercConf.Location = New System.Drawing.Point(9, 57)
        Me.lPercConf.Name = "lPercConf"
        Me.lPercConf.Size = New System.Drawing.Size(154, 13)
        Me.lPercConf.TabIndex = 3
        Me.lPercConf.Text = "0%"
        Me.lPercConf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbDimConf
        '
        Me.pbDimConf.Location = New System.Drawing.Point(9, 73)
        Me.pbDimConf.Name = "pbDimConf"
        Me.pbDimConf.Size = New System.Drawing.Size(154, 23)
        Me.pbDimConf.TabIndex = 2
        '
        'ldimConf
        '
        Me.ldimConf.AutoSize = True
        Me.ldimConf.Location = New System.Drawing.Point(77, 28)
        Me.ldimConf.Name = "ldimConf"
        Me.ldimConf.Size = New System.Drawing.Size(27, 13)
        Me.ldimConf.TabIndex = 1
        Me.ldimConf.Text = "0KB"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Dimensione:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gbArchivi
        '
        Me.gbArchivi.Controls.Add(Me.bEliminaArchivio)
        Me.gbArchivi.Controls.Add(Me.lbArchivi)
        Me.gbArchivi.Location = New System.Drawing.Point(12, 168)
        Me.gbArchivi.Name = "gbArchivi"
        Me.gbArchivi.Size = New System.Drawing.Size(355, 112)
        Me.gbArchivi.TabIndex = 5
        Me.gbArchivi.TabStop = False
        Me.gbArchivi.Text = "Archivi Dati"
        '
        'bEliminaArchivio
        '
        Me.bEliminaArchivio.Location = New System.Drawing.Point(237, 20)
        Me.bEliminaArchivio.Name = "bEliminaArchivio"
        Me.bEliminaArchivio.Size = New System.Drawing.Size(108, 23)
        Me.bEliminaArchivio.TabIndex = 1
        Me.bEliminaArchivio.Text = "Elimina Archivio"
        Me.bEliminaArchivio.UseVisualStyleBackColor = True
        '
        'lbArchivi
        '
        Me.lbArchivi.FormattingEnabled = True
        Me.lbArchivi.Location = New System.Drawing.Point(7, 20)
        Me.lbArchivi.Name = "lbArchivi"
        Me.lbArchivi.Size = New System.Drawing.Size(224, 82)
        Me.lbArchivi.TabIndex = 0
        '
        'lPronto
        '
        Me.lPronto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lPronto.Location = New System.Drawing.Point(18, 294)
        Me.lPronto.Name = "lPronto"
        Me.lPronto.Size = New System.Drawing.Size(225, 18)
        Me.lPronto.TabIndex = 6
        Me.lPronto.Text = "Pronto"
        Me.lPronto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fDimData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(379, 327)
        Me.Controls.Add(Me.lPronto)
        Me.Controls.Add(Me.gbArchivi)
        Me.Controls.Add(Me.gbConf)
        Me.Controls.Add(Me.gbDati)
        Me.Controls.Add(Me.bOk)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "fDimData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configurazione Database"
        Me.TransparencyKey = System.Drawing.Color.Red
        Me.gbDati.ResumeLayout(False)
        Me.gbDati.PerformLayout()
        Me.gbConf.ResumeLayout(False)
        Me.gbConf.PerformLayout()
        Me.gbArchivi.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bOk As System.Windows.Forms.Button
    Friend WithEvents gbDati As System.Windows.Forms.GroupBox
    Friend WithEvents ldim As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents pbDim As System.Windows.Forms.ProgressBar
    Friend WithEvents lPerc As System.Windows.Forms.Label
    Friend WithEvents gbConf As System.Windows.Forms.GroupBox
    Friend WithEvents lPercConf As System.Windows.Forms.Label
    Friend WithEvents pbDimConf As System.Windows.Forms.ProgressBar
    Friend WithEvents ldimConf As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bNuovoElimina As System.Windows.Forms.Button
    Friend WithEvents bNuovoArchivia As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbArchivi As System.Windows.Forms.GroupBox
    Friend WithEvents bEliminaArchivio As System.Windows.Forms.Button
    Friend WithEvents lbArchivi As System.Windows.Forms.ListBox
    Friend WithEvents lPronto As System.Windows.Forms.Label

End Class
