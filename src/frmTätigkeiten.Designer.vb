<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTätigkeiten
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
        Me.btnAbbrech = New System.Windows.Forms.Button
        Me.btnWeiter = New System.Windows.Forms.Button
        Me.btnZurück = New System.Windows.Forms.Button
        Me.lstTätig2 = New System.Windows.Forms.ListBox
        Me.btnRaus = New System.Windows.Forms.Button
        Me.btnRein = New System.Windows.Forms.Button
        Me.chbHalten = New System.Windows.Forms.CheckBox
        Me.lblKult2 = New System.Windows.Forms.Label
        Me.trvTätig1 = New System.Windows.Forms.TreeView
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
        'lstTätig2
        '
        Me.lstTätig2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lstTätig2.Location = New System.Drawing.Point(3, 188)
        Me.lstTätig2.Name = "lstTätig2"
        Me.lstTätig2.Size = New System.Drawing.Size(234, 77)
        Me.lstTätig2.TabIndex = 14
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
        'trvTätig1
        '
        Me.trvTätig1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.trvTätig1.Location = New System.Drawing.Point(3, 3)
        Me.trvTätig1.Name = "trvTätig1"
        Me.trvTätig1.Size = New System.Drawing.Size(234, 152)
        Me.trvTätig1.TabIndex = 10
        '
        'frmTätigkeiten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.btnAbbrech)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZurück)
        Me.Controls.Add(Me.lstTätig2)
        Me.Controls.Add(Me.btnRaus)
        Me.Controls.Add(Me.btnRein)
        Me.Controls.Add(Me.chbHalten)
        Me.Controls.Add(Me.lblKult2)
        Me.Controls.Add(Me.trvTätig1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTätigkeiten"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAbbrech As System.Windows.Forms.Button
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnZurück As System.Windows.Forms.Button
    Friend WithEvents lstTätig2 As System.Windows.Forms.ListBox
    Friend WithEvents btnRaus As System.Windows.Forms.Button
    Friend WithEvents btnRein As System.Windows.Forms.Button
    Friend WithEvents chbHalten As System.Windows.Forms.CheckBox
    Friend WithEvents lblKult2 As System.Windows.Forms.Label
    Friend WithEvents trvTätig1 As System.Windows.Forms.TreeView
End Class
