''' <summary>
''' Checks that a fresh main window reads the mode and all four master tables when shown. When the
''' master file is missing, new entry and display are disabled.
''' </summary>
Public Class Start
    Inherits ProgrammTest

    <Fact>
    Public Sub LadenLiestStammdatenUndModus_OhneStammdatenGesperrt()
        ' Replacing the leading 1 sets mode 2.
        Programm.Schreibe("SyncStamm.dat", "2" & Programm.Stammdaten.Substring(1))
        Using f As New frmHaupt
            f.Timer1.Enabled = False
            f.Show()
            ' The mode loaded by the new form is read through the default instance Haupt.
            Assert.Equal(2, Haupt.Modus)
            Assert.Equal({5, 5, 5, 5}, {f.StammPersTab.Rows.Count, f.StammKultTab.Rows.Count, f.StammStandTab.Rows.Count, f.StammTätigTab.Rows.Count})
            ' Rows keep file order, so index 3 is Sta20, Außen.
            Assert.Equal("Außen", f.StammStandTab.Rows(3)(1))
            Assert.True(f.btnNeu.Enabled And f.btnAnzeigen.Enabled)
        End Using

        File.Delete(Programm.Ordner & "SyncStamm.dat")
        Using f As New frmHaupt
            f.Timer1.Enabled = False
            f.Show()
            Assert.False(f.btnNeu.Enabled)
            Assert.False(f.btnAnzeigen.Enabled)
        End Using
    End Sub
End Class
