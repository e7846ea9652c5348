<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnzeigen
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
        Me.lstArbeitsgänge = New System.Windows.Forms.ListBox()
        Me.btnRück = New System.Windows.Forms.Button()
        Me.btnEnde = New System.Windows.Forms.Button()
        Me.btnVor = New System.Windows.Forms.Button()
        Me.btnLoeschen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstArbeitsgänge
        '
        Me.lstArbeitsgänge.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lstArbeitsgänge.Location = New System.Drawing.Point(3, 3)
        Me.lstArbeitsgänge.Name = "lstArbeitsgänge"
        Me.lstArbeitsgänge.Size = New System.Drawing.Size(234, 230)
        Me.lstArbeitsgänge.TabIndex = 0
        '
        'btnRück
        '
        Me.btnRück.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRück.Location = New System.Drawing.Point(3, 270)
        Me.btnRück.Name = "btnRück"
        Me.btnRück.Size = New System.Drawing.Size(70, 20)
        Me.btnRück.TabIndex = 1
        Me.btnRück.Text = "<<"
        '
        'btnEnde
        '
        Me.btnEnde.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnEnde.Location = New System.Drawing.Point(79, 270)
        Me.btnEnde.Name = "btnEnde"
        Me.btnEnde.Size = New System.Drawing.Size(82, 20)
        Me.btnEnde.TabIndex = 2
        Me.btnEnde.Text = "zurück"
        '
        'btnVor
        '
        Me.btnVor.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVor.Location = New System.Drawing.Point(167, 270)
        Me.btnVor.Name = "btnVor"
        Me.btnVor.Size = New System.Drawing.Size(70, 20)
        Me.btnVor.TabIndex = 3
        Me.btnVor.Text = ">>"
        '
        'btnLoeschen
        '
        Me.btnLoeschen.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnLoeschen.Location = New System.Drawing.Point(3, 244)
        Me.btnLoeschen.Name = "btnLoeschen"
        Me.btnLoeschen.Size = New System.Drawing.Size(234, 20)
        Me.btnLoeschen.TabIndex = 4
        Me.btnLoeschen.Text = "Arbeitsgang löschen"
        '
        'frmAnzeigen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.btnLoeschen)
        Me.Controls.Add(Me.btnVor)
        Me.Controls.Add(Me.btnEnde)
        Me.Controls.Add(Me.btnRück)
        Me.Controls.Add(Me.lstArbeitsgänge)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnzeigen"
        Me.Text = "BeTaMobil"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstArbeitsgänge As System.Windows.Forms.ListBox
    Friend WithEvents btnRück As System.Windows.Forms.Button
    Friend WithEvents btnEnde As System.Windows.Forms.Button
    Friend WithEvents btnVor As System.Windows.Forms.Button
    Friend WithEvents btnLoeschen As System.Windows.Forms.Button
End Class
