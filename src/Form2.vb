' Settings window: loading it sets b_form2, pauses Form3's time display, sets the title and shows
' the options. Closing saves the options, then resumes the display and clears b_form2.
' Effets_Actif counts the enabled effects into the shared NB_Effets_actif.
Option Strict On
Option Explicit On 


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            b_form2 = True

            ' False pauses Form3's time display while this form is open; Quitter passes True to
            ' resume it.
            Form3.Actualiser_Affichage_Temps(False)
            Me.Text = Lang_Form3(5)
            Afficher_Options()

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Sub

    Private Sub Quitter()
        Try

            ' Save errors are caught and shown only in debug mode, so closing still goes ahead.
            Valider_Options()

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        Finally
            ' The countdown display resumes and the flag is cleared even when saving fails.
            Form3.Actualiser_Affichage_Temps(True)
            SetProcessWorkingSetSize()
            b_form2 = False
        End Try
    End Sub

    Private Sub Form2_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Quitter()
    End Sub

    Private Function Effets_Actif(nb_filtres As Integer) As Integer
        Try
            ' Renvoie le nombre de filtre actif

            NB_Effets_actif = 0

            ' Effets is counted from index 1, so entry 0 is never counted; when NB_Effets is 0 the
            ' result is 0.
            For i As Integer = 1 To NB_Effets
                If Effets(i).enable Then NB_Effets_actif += 1
            Next

            Effets_Actif = NB_Effets_actif

        Catch ex As Exception
            If b_debug Then Afficher_message(ex.Message)
        End Try
    End Function

End Class
