<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHaupt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHaupt))
        Me.btnNeu = New System.Windows.Forms.Button
        Me.btnAnzeigen = New System.Windows.Forms.Button
        Me.ptbLogo = New System.Windows.Forms.PictureBox
        Me.btnEnde = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'btnNeu
        '
        Me.btnNeu.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnNeu.Location = New System.Drawing.Point(3, 3)
        Me.btnNeu.Name = "btnNeu"
        Me.btnNeu.Size = New System.Drawing.Size(234, 90)
        Me.btnNeu.TabIndex = 0
        Me.btnNeu.Text = "Eingabe"
        '
        'btnAnzeigen
        '
        Me.btnAnzeigen.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnAnzeigen.Location = New System.Drawing.Point(3, 97)
        Me.btnAnzeigen.Name = "btnAnzeigen"
        Me.btnAnzeigen.Size = New System.Drawing.Size(234, 90)
        Me.btnAnzeigen.TabIndex = 1
        Me.btnAnzeigen.Text = "Arbeiten anzeigen"
        '
        'ptbLogo
        '
        Me.ptbLogo.Image = CType(resources.GetObject("ptbLogo.Image"), System.Drawing.Image)
        Me.ptbLogo.Location = New System.Drawing.Point(0, 0)
        Me.ptbLogo.Name = "ptbLogo"
        Me.ptbLogo.Size = New System.Drawing.Size(240, 294)
        Me.ptbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'btnEnde
        '
        Me.btnEnde.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.btnEnde.Location = New System.Drawing.Point(3, 193)
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Size = New System.Drawing.Size(234, 30)
        Me.btnEnde.TabIndex = 3
        Me.btnEnde.Text = "Ende"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 6000
        '
        'frmHaupt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(290, 339)
        Me.Controls.Add(Me.ptbLogo)
        Me.Controls.Add(Me.btnEnde)
        Me.Controls.Add(Me.btnAnzeigen)
        Me.Controls.Add(Me.btnNeu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHaupt"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNeu As System.Windows.Forms.Button
    Friend WithEvents btnAnzeigen As System.Windows.Forms.Button
    Friend WithEvents ptbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnEnde As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
