Public Class ModesTests

    <Fact>
    Public Sub Sans_filtre_chaque_changement_compose_un_nouveau_fond()
        Dim dossier As String = Installer(3, 1)
        Dim fonds As New List(Of Byte())
        For i As Integer = 1 To 2
            Tray.ChangeNOW.PerformClick()
            fonds.Add(Security.Cryptography.MD5.Create().ComputeHash(File.ReadAllBytes(dossier & "WallPaper.bmp")))
        Next

        Assert.NotEqual(fonds(0), fonds(1))
    End Sub

    <Fact>
    Public Sub Cocher_les_filtres_active_leur_bouton()
        Installer(1, 0)
        Image(ScrapFolder_filtre & "filtre1.png", 200, 150, Drawing.Color.Silver)
        ChargerScrap_filtres()
        b_Filtre = False
        Dim reglages As New Form2
        reglages.Show()

        Cliquer(reglages.chk_Filter_All)

        Assert.True(reglages.btn_ZAP_Filter.Enabled)
        reglages.Close()
    End Sub

    <Fact>
    Public Sub Un_cadre_renomme_garde_son_nom_au_rechargement()
        Installer(1, 0)
        Image(FramesFolder & "cadre1.png", 200, 150, Drawing.Color.Gold)
        Chargerframes()
        Dim reglages As New Form2
        reglages.Show()
        reglages.cmbCadre.SelectedIndex = 1
        reglages.txt_frame_name.Text = "Doré"
        Cliquer(reglages.chk_frame_enable)
        reglages.Close()

        Chargerframes()

        Assert.Equal("Doré", Frames(1).Nom)
    End Sub

End Class
