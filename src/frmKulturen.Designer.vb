<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKulturen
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
        Me.trvKult1 = New System.Windows.Forms.TreeView()
        Me.lblKult2 = New System.Windows.Forms.Label()
        Me.chbHalten = New System.Windows.Forms.CheckBox()
        Me.btnRein = New System.Windows.Forms.Button()
        Me.btnRaus = New System.Windows.Forms.Button()
        Me.lstKult2 = New System.Windows.Forms.ListBox()
        Me.btnZurück = New System.Windows.Forms.Button()
        Me.btnWeiter = New System.Windows.Forms.Button()
        Me.btnAbbrech = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'trvKult1
        '
        Me.trvKult1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.trvKult1.Location = New System.Drawing.Point(3, 3)
        Me.trvKult1.Name = "trvKult1"
        Me.trvKult1.Size = New System.Drawing.Size(234, 152)
        Me.trvKult1.TabIndex = 0
        '
        'lblKult2
        '
        Me.lblKult2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblKult2.Location = New System.Drawing.Point(3, 163)
        Me.lblKult2.Name = "lblKult2"
        Me.lblKult2.Size = New System.Drawing.Size(100, 20)
        Me.lblKult2.Text = "Auswahl:"
        '
        'chbHalten
        '
        Me.chbHalten.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chbHalten.Location = New System.Drawing.Point(75, 162)
        Me.chbHalten.Name = "chbHalten"
        Me.chbHalten.Size = New System.Drawing.Size(100, 20)
        Me.chbHalten.TabIndex = 2
        Me.chbHalten.Text = "halten"
        '
        'btnRein
        '
        Me.btnRein.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRein.Location = New System.Drawing.Point(191, 161)
        Me.btnRein.Name = "btnRein"
        Me.btnRein.Size = New System.Drawing.Size(20, 20)
        Me.btnRein.TabIndex = 3
        Me.btnRein.Text = "+"
        '
        'btnRaus
        '
        Me.btnRaus.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRaus.Location = New System.Drawing.Point(217, 161)
        Me.btnRaus.Name = "btnRaus"
        Me.btnRaus.Size = New System.Drawing.Size(20, 20)
        Me.btnRaus.TabIndex = 4
        Me.btnRaus.Text = "-"
        '
        'lstKult2
        '
        Me.lstKult2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.lstKult2.Location = New System.Drawing.Point(3, 188)
        Me.lstKult2.Name = "lstKult2"
        Me.lstKult2.Size = New System.Drawing.Size(234, 77)
        Me.lstKult2.TabIndex = 5
        '
        'btnZurück
        '
        Me.btnZurück.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnZurück.Location = New System.Drawing.Point(3, 270)
        Me.btnZurück.Name = "btnZurück"
        Me.btnZurück.Size = New System.Drawing.Size(55, 20)
        Me.btnZurück.TabIndex = 6
        Me.btnZurück.Text = "zurück"
        '
        'btnWeiter
        '
        Me.btnWeiter.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnWeiter.Location = New System.Drawing.Point(65, 270)
        Me.btnWeiter.Name = "btnWeiter"
        Me.btnWeiter.Size = New System.Drawing.Size(55, 20)
        Me.btnWeiter.TabIndex = 7
        Me.btnWeiter.Text = "weiter"
        '
        'btnAbbrech
        '
        Me.btnAbbrech.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAbbrech.Location = New System.Drawing.Point(152, 270)
        Me.btnAbbrech.Name = "btnAbbrech"
        Me.btnAbbrech.Size = New System.Drawing.Size(85, 20)
        Me.btnAbbrech.TabIndex = 8
        Me.btnAbbrech.Text = "abbrechen"
        '
        'frmKulturen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.btnAbbrech)
        Me.Controls.Add(Me.btnWeiter)
        Me.Controls.Add(Me.btnZurück)
        Me.Controls.Add(Me.lstKult2)
        Me.Controls.Add(Me.btnRaus)
        Me.Controls.Add(Me.btnRein)
        Me.Controls.Add(Me.chbHalten)
        Me.Controls.Add(Me.lblKult2)
        Me.Controls.Add(Me.trvKult1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKulturen"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents trvKult1 As System.Windows.Forms.TreeView
    Friend WithEvents lblKult2 As System.Windows.Forms.Label
    Friend WithEvents chbHalten As System.Windows.Forms.CheckBox
    Friend WithEvents btnRein As System.Windows.Forms.Button
    Friend WithEvents btnRaus As System.Windows.Forms.Button
    Friend WithEvents lstKult2 As System.Windows.Forms.ListBox
    Friend WithEvents btnZurück As System.Windows.Forms.Button
    Friend WithEvents btnWeiter As System.Windows.Forms.Button
    Friend WithEvents btnAbbrech As System.Windows.Forms.Button
End Class
