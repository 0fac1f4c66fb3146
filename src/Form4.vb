''' <summary>
''' Converts between a target file size and a video bitrate for a given duration and audio bitrate,
''' in both directions. Timer1 keeps the duration and audio boxes in step with the shared heures,
''' minutes and secondes fields and with Form2's audio box, so the shown values follow whatever is
''' set there. A computed video bitrate is stored in the shared resultat and enables Form2.Button1,
''' and reset4 undoes both. When the form is left or closed without a result, Form2's calcul box is
''' unchecked.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' Holds the last computed video bitrate, and Nothing means none yet, which the Leave handler
    ''' tests.
    ''' </summary>
    Public Shared resultat As String
    Public Shared heures As String
    Public Shared minutes As String
    Public Shared secondes As String


    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.icon
    End Sub

    Private Sub tv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tv.Click
        If t.Text = vbNullString Then
            MessageBox.Show("Il n'y a pas de taille vidéo", "Taille vidéo erreur")
        Else
            '----Calcul du débit vidéo
            If IsNumeric(min.Text) And IsNumeric(h.Text) And IsNumeric(sec.Text) And IsNumeric(a.Text) And IsNumeric(t.Text) Then
                Dim b As Integer
                Dim c As Integer
                Dim d As Integer
                Dim e2 As Integer
                Dim f As Integer
                Dim resultat As Double
                'Chiffre de minutes (pour 60)
                b = min.Text 'b est un integer
                'Chiffre d'heures (pour 3600)
                c = h.Text 'c est un integer
                'Chiffre de secondes
                d = sec.Text 'd est un integer
                'Débit audio
                e2 = a.Text
                'Taille
                f = t.Text

                ' Size is divided by the duration in seconds, the audio kbit/s is converted by
                ' dividing by 8 and 1000 and subtracted, and the difference is scaled back by 8000
                ' to kbit/s. Example: size 2000, 1 h, audio 128 gives 2000/3600 − 0.016 = 0.5396,
                ' times 8000 ≈ 4316.
                resultat = (f / (((c * 3600) + (b * 60) + d)) - (e2 / 8 / 1000)) * 8 * 1000
                resultat = Format(resultat, "#0,000")
                v.Text = resultat
                ' It is qualified with Form4 because the local resultat hides the shared field.
                Form4.resultat = resultat
                Form2.Button1.Enabled = True
            End If
        End If
    End Sub

    Private Sub tb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb.Click
        If v.Text = vbNullString Then
            MessageBox.Show("Il n'y a pas de débit vidéo", "Débit vidéo erreur")
        Else
            If IsNumeric(min.Text) And IsNumeric(h.Text) And IsNumeric(sec.Text) And IsNumeric(a.Text) And IsNumeric(v.Text) Then
                Dim b As Integer
                Dim c As Integer
                Dim d As Integer
                Dim e2 As Integer
                Dim f As Integer
                Dim resultat As Integer
                'Chiffre de minutes (pour 60)
                b = min.Text 'b est un integer
                'Chiffre d'heures (pour 3600)
                c = h.Text 'c est un integer
                'Chiffre de secondes
                d = sec.Text 'd est un integer
                'Débit audio
                e2 = a.Text
                'Débit vidéo
                f = v.Text

                ' This reverses the bitrate formula by dividing video plus audio kbit/s by 8000
                ' and multiplying by the seconds. Example: 4316 and 128 over 3600 s give about
                ' 2000, and the Integer variable rounds it.
                resultat = ((f / 8 / 1000) + (e2 / 8 / 1000)) * ((c * 3600) + (b * 60) + d)
                resultat = Format(resultat, "#0,000")
                t.Text = resultat
            End If
        End If
    End Sub

    Private Sub reset4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles reset4.Click
        a.Text = Form2.vaudio.Text
        v.Text = ""
        ' Restores the default size and clears the stored result, which disables Form2.Button1
        ' again.
        t.Text = "2000"
        Form4.resultat = Nothing
        Form2.Button1.Enabled = False
    End Sub

    Private Sub Form4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        If Form4.resultat = Nothing Then
            Form2.calcul.Checked = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        a.Text = Form2.vaudio.Text
        h.Text = Form4.heures
        min.Text = Form4.minutes
        sec.Text = Form4.secondes
    End Sub

    Private Sub Form4_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        ' Unlike Leave, this tests the video box being empty rather than the shared result.
        If v.Text = vbNullString Then
            Form2.calcul.Checked = False
        End If
    End Sub
End Class
