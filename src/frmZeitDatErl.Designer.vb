<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZeitDatErl
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZeit = New System.Windows.Forms.Label
        Me.lblStd = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.cbxStunden = New System.Windows.Forms.ComboBox
        Me.cbxMinuten = New System.Windows.Forms.ComboBox
        Me.lblDatum = New System.Windows.Forms.Label
        Me.dtpDatum = New System.Windows.Forms.DateTimePicker
        Me.lblErläut = New System.Windows.Forms.Label
        Me.txtErläut = New System.Windows.Forms.TextBox
        Me.btnZurück = New System.Windows.Forms.Button
        Me.btnSpeichern = New System.Windows.Forms.Button
        Me.btnAbbrech = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.SuspendLayout()
        '
        'lblZeit
        '
        Me.lblZeit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblZeit.Location = New System.Drawing.Point(3, 3)
        Me.lblZeit.Name = "lblZeit"
        Me.lblZeit.Size = New System.Drawing.Size(100, 20)
        Me.lblZeit.Text = "Zeitdauer:"
        '
        'lblStd
        '
        Me.lblStd.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lblStd.Location = New System.Drawing.Point(3, 23)
        Me.lblStd.Name = "lblStd"
        Me.lblStd.Size = New System.Drawing.Size(100, 20)
        Me.lblStd.Text = "Stunden"
        '
        'lblMin
        '
        Me.lblMin.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lblMin.Location = New System.Drawing.Point(121, 23)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(100, 20)
        Me.lblMin.Text = "Minuten"
        '
        'cbxStunden
        '
        Me.cbxStunden.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.cbxStunden.Items.Add("0")
        Me.cbxStunden.Items.Add("1")
        Me.cbxStunden.Items.Add("2")
        Me.cbxStunden.Items.Add("3")
        Me.cbxStunden.Items.Add("4")
        Me.cbxStunden.Items.Add("5")
        Me.cbxStunden.Items.Add("6")
        Me.cbxStunden.Items.Add("7")
        Me.cbxStunden.Items.Add("8")
        Me.cbxStunden.Items.Add("9")
        Me.cbxStunden.Location = New System.Drawing.Point(3, 42)
        Me.cbxStunden.Name = "cbxStunden"
        Me.cbxStunden.Size = New System.Drawing.Size(111, 22)
        Me.cbxStunden.TabIndex = 3
        '
        'cbxMinuten
        '
        Me.cbxMinuten.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.cbxMinuten.Items.Add("0")
        Me.cbxMinuten.Items.Add("15")
        Me.cbxMinuten.Items.Add("30")
        Me.cbxMinuten.Items.Add("45")
        Me.cbxMinuten.Location = New System.Drawing.Point(122, 42)
        Me.cbxMinuten.Name = "cbxMinuten"
        Me.cbxMinuten.Size = New System.Drawing.Size(110, 22)
        Me.cbxMinuten.TabIndex = 4
        '
        'lblDatum
        '
        Me.lblDatum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblDatum.Location = New System.Drawing.Point(3, 78)
        Me.lblDatum.Name = "lblDatum"
        Me.lblDatum.Size = New System.Drawing.Size(100, 20)
        Me.lblDatum.Text = "Datum:"
        '
        'dtpDatum
        '
        Me.dtpDatum.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.dtpDatum.Location = New System.Drawing.Point(3, 98)
        Me.dtpDatum.Name = "dtpDatum"
        Me.dtpDatum.Size = New System.Drawing.Size(234, 23)
        Me.dtpDatum.TabIndex = 6
        '
        'lblErläut
        '
        Me.lblErläut.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblErläut.Location = New System.Drawing.Point(3, 135)
        Me.lblErläut.Name = "lblErläut"
        Me.lblErläut.Size = New System.Drawing.Size(108, 20)
        Me.lblErläut.Text = "Erläuterungen:"
        '
        'txtErläut
        '
        Me.txtErläut.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.txtErläut.Location = New System.Drawing.Point(3, 158)
        Me.txtErläut.Multiline = True
        Me.txtErläut.Name = "txtErläut"
        Me.txtErläut.Size = New System.Drawing.Size(234, 80)
        Me.txtErläut.TabIndex = 8
        '
        'btnZurück
        '
        Me.btnZurück.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnZurück.Location = New System.Drawing.Point(3, 244)
        Me.btnZurück.Name = "btnZurück"
        Me.btnZurück.Size = New System.Drawing.Size(55, 20)
        Me.btnZurück.TabIndex = 9
        Me.btnZurück.Text = "zurück"
        '
        'btnSpeichern
        '
        Me.btnSpeichern.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSpeichern.Location = New System.Drawing.Point(64, 244)
        Me.btnSpeichern.Name = "btnSpeichern"
        Me.btnSpeichern.Size = New System.Drawing.Size(72, 20)
        Me.btnSpeichern.TabIndex = 10
        Me.btnSpeichern.Text = "speichern"
        '
        'btnAbbrech
        '
        Me.btnAbbrech.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAbbrech.Location = New System.Drawing.Point(152, 244)
        Me.btnAbbrech.Name = "btnAbbrech"
        Me.btnAbbrech.Size = New System.Drawing.Size(85, 20)
        Me.btnAbbrech.TabIndex = 11
        Me.btnAbbrech.Text = "abbrechen"
        '
        'frmZeitDatErl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.btnAbbrech)
        Me.Controls.Add(Me.btnSpeichern)
        Me.Controls.Add(Me.btnZurück)
        Me.Controls.Add(Me.txtErläut)
        Me.Controls.Add(Me.lblErläut)
        Me.Controls.Add(Me.dtpDatum)
        Me.Controls.Add(Me.lblDatum)
        Me.Controls.Add(Me.cbxMinuten)
        Me.Controls.Add(Me.cbxStunden)
        Me.Controls.Add(Me.lblMin)
        Me.Controls.Add(Me.lblStd)
        Me.Controls.Add(Me.lblZeit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmZeitDatErl"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblZeit As System.Windows.Forms.Label
    Friend WithEvents lblStd As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents cbxStunden As System.Windows.Forms.ComboBox
    Friend WithEvents cbxMinuten As System.Windows.Forms.ComboBox
    Friend WithEvents lblDatum As System.Windows.Forms.Label
    Friend WithEvents dtpDatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblErläut As System.Windows.Forms.Label
    Friend WithEvents txtErläut As System.Windows.Forms.TextBox
    Friend WithEvents btnZurück As System.Windows.Forms.Button
    Friend WithEvents btnSpeichern As System.Windows.Forms.Button
    Friend WithEvents btnAbbrech As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
End Class
