<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPersonal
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
        Me.btnAbbrech = New System.Windows.Forms.Button
        Me.btnWeiter = New System.Windows.Forms.Button
        Me.btnZurück = New System.Windows.Forms.Button
        Me.lstPers2 = New System.Windows.Forms.ListBox
        Me.btnRaus = New System.Windows.Forms.Button
        Me.btnRein = New System.Windows.Forms.Button
        Me.chbHalten = New System.Windows.Forms.CheckBox
        Me.lblKult2 = New System.Windows.Forms.Label
        Me.trvPers1 = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'btnAbbrech
        '
        Me.btnAbbrech.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAbbrech.Location = New System.Drawing.Point(152, 270)
        Me.btnAbbrech.Name = "btnAbbrech"
        Me.btnAbbrech.Size = New System.Drawing.Size(85, 20)
        Me.btnAbbrech.TabIndex = 17
        Me.btnAbbrech.Text = "abbrechen"
        '
        'btnWeiter
        '
        Me.btnWeiter.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeiter.Location = New System.Drawing.Point(65, 270)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(55, 20)
        Me.btnWeiter.TabIndex = 16
        Me.btnWeiter.Text = "weiter"
        '
        'btnZurück
        '
        Me.btnZurück.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnZurück.Location = New System.Drawing.Point(3, 270)
        Me.btnZurück.Name = "btnZurück"
        Me.btnZurück.Size = New System.Drawing.Size(55, 20)
        Me.btnZurück.TabIndex = 15
        Me.btnZurück.Text = "zurück"
        '
        'lstPers2
        '
        Me.lstPers2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lstPers2.Location = New System.Drawing.Point(3, 188)
        Me.lstPers2.Name = "lstPers2"
        Me.lstPers2.Size = New System.Drawing.Size(234, 77)
        Me.lstPers2.TabIndex = 14
        '
        'btnRaus
        '
        Me.btnRaus.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRaus.Location = New System.Drawing.Point(217, 161)
        Me.btnRaus.Name = "btnRaus"
        Me.btnRaus.Size = New System.Drawing.Size(20, 20)
        Me.btnRaus.TabIndex = 13
        Me.btnRaus.Text = "-"
        '
        'btnRein
        '
        Me.btnRein.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRein.Location = New System.Drawing.Point(191, 161)
        Me.btnRein.Name = "btnRein"
        Me.btnRein.Size = New System.Drawing.Size(20, 20)
        Me.btnRein.TabIndex = 12
        Me.btnRein.Text = "+"
        '
        'chbHalten
        '
        Me.chbHalten.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chbHalten.Location = New System.Drawing.Point(75, 162)
        Me.chbHalten.Name = "chbHalten"
        Me.chbHalten.Size = New System.Drawing.Size(100, 20)
        Me.chbHalten.TabIndex = 11
        Me.chbHalten.Text = "halten"
        '
        'lblKult2
        '
        Me.lblKult2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblKult2.Location = New System.Drawing.Point(3, 163)
        Me.lblKult2.Name = "lblKult2"
        Me.lblKult2.Size = New System.Drawing.Size(100, 20)
        Me.lblKult2.Text = "Auswahl:"
        '
        'trvPers1
        '
        Me.trvPers1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.trvPers1.Location = New System.Drawing.Point(3, 3)
        Me.trvPers1.Name = "trvPers1"
        Me.trvPers1.Size = New System.Drawing.Size(234, 152)
        Me.trvPers1.TabIndex = 10
        '
        'frmPersonal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(586, 454)
        Me.Controls.Add(Me.btnAbbrech)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZurück)
        Me.Controls.Add(Me.lstPers2)
        Me.Controls.Add(Me.btnRaus)
        Me.Controls.Add(Me.btnRein)
        Me.Controls.Add(Me.chbHalten)
        Me.Controls.Add(Me.lblKult2)
        Me.Controls.Add(Me.trvPers1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPersonal"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAbbrech As System.Windows.Forms.Button
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnZurück As System.Windows.Forms.Button
    Friend WithEvents lstPers2 As System.Windows.Forms.ListBox
    Friend WithEvents btnRaus As System.Windows.Forms.Button
    Friend WithEvents btnRein As System.Windows.Forms.Button
    Friend WithEvents chbHalten As System.Windows.Forms.CheckBox
    Friend WithEvents lblKult2 As System.Windows.Forms.Label
    Friend WithEvents trvPers1 As System.Windows.Forms.TreeView
End Class
