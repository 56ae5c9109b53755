''' <summary>
''' Program Encoder, SET Z location / RESET code, File > Save As and Open, and the entry checks of
''' the settings, each on a plugged stand-in encoder as the program runs them.
''' </summary>
<Collection("Programme")>
Public Class CommandesTests

    ''' <summary>
    ''' xUnit runs the tests of one collection one after another, so this shared Programme instance
    ''' is never driven by two tests at once.
    ''' </summary>
    Private ReadOnly p As Programme

    Public Sub New(ByVal programme As Programme)
        p = programme
    End Sub

    <Fact>
    Public Sub Programs_an_incremental_encoder()
        p.Brancher("AB")
        ' Debrancher runs in Finally even when an assertion throws, so the next test does not
        ' start with this test's encoder still plugged.
        Try
            p.Sur(Sub(f)
                      f.Text1.Text = "2500"
                      f.RadioButton2_3.Checked = True
                      f.RadioButton1_0.Checked = True
                      f.RadioButton5_1.Checked = True
                      f.programmation.PerformClick()
                      Assert.True(f.com_valide)
                  End Sub)
            ' The same fields are asserted again after Relire, so the test passes only if the
            ' programmed values come back from it.
            p.Relire()
            p.Sur(Sub(f)
                      Assert.Equal("2500", f.Text1.Text)
                      Assert.True(f.RadioButton2_3.Checked And f.RadioButton1_0.Checked And f.RadioButton5_1.Checked)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Programs_an_SSI_encoder()
        p.Brancher("BC")
        Try
            p.Sur(Sub(f)
                      f.Text3.Text = "10"
                      f.RadioButton3_1.Checked = True
                      f.RadioButton4_1.Checked = True
                      f.programmation.PerformClick()
                      Assert.True(f.com_valide)
                  End Sub)
            ' As with the incremental encoder, Text3 and both SSI choices must survive Relire
            ' unchanged.
            p.Relire()
            p.Sur(Sub(f)
                      Assert.Equal("10", f.Text3.Text)
                      Assert.True(f.RadioButton3_1.Checked And f.RadioButton4_1.Checked)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Programs_the_interpolated_encoder()
        p.Brancher("DD")
        Try
            p.Sur(Sub(f)
                      f.ComboBox1.SelectedItem = "50"
                      Assert.Equal("51200", f.Text1.Text)
                      f.RadioButton2_3.Checked = True
                      f.RadioButton1_1.Checked = True
                      f.RadioButton5_1.Checked = True
                      f.programmation.PerformClick()
                      Assert.True(f.com_valide)
                  End Sub)
            p.Relire()
            p.Sur(Sub(f)
                      ' Both the interpolation factor and the derived resolution are checked after
                      ' Relire, since either could come back without the other.
                      Assert.Equal("50", f.ComboBox1.SelectedItem)
                      Assert.Equal("51200", f.Text1.Text)
                      Assert.True(f.RadioButton2_3.Checked And f.RadioButton1_1.Checked And f.RadioButton5_1.Checked)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Programming_fails_when_the_encoder_does_not_answer()
        p.Brancher("AB")
        Try
            p.Sur(Sub(f)
                      f.SerialPort1.Close()
                      f.programmation.PerformClick()
                      Assert.False(f.com_valide)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Setting_Z_location_turns_both_reset_buttons_green_and_off()
        p.Brancher("AB")
        Try
            p.Sur(Sub(f)
                      ' Only the incremental button is clicked, yet both reset buttons must turn
                      ' LawnGreen and become disabled.
                      f.Button_RAZ_INC.PerformClick()
                      Assert.Equal(Color.LawnGreen, f.Button_RAZ_INC.BackColor)
                      Assert.Equal(Color.LawnGreen, f.Button_RAZ_ABS.BackColor)
                      Assert.False(f.Button_RAZ_INC.Enabled Or f.Button_RAZ_ABS.Enabled)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    ''' <summary>Save As then Open, through the file, after the page was cleared.</summary>
    Private Sub Aller_retour_fichier(ByVal f As principal)
        ' GetTempFileName creates an empty file, which WriteAllText then overwrites because append
        ' is False.
        Dim fichier As String = Path.GetTempFileName()
        f.save_fichier_parametres()
        My.Computer.FileSystem.WriteAllText(fichier, f.TextBox1.Text, False)
        ' page_init clears the form between saving and opening, so the asserted values can only
        ' come from the file text.
        f.page_init()
        f.TextBox1.Text = File.ReadAllText(fichier)
        f.lecture_fichier_parametres()
        File.Delete(fichier)
    End Sub

    <Fact>
    Public Sub Saves_and_opens_the_settings_of_an_incremental_encoder()
        p.Brancher("AB")
        Try
            p.Sur(Sub(f)
                      f.Text1.Text = "2000"
                      f.RadioButton2_3.Checked = True
                      f.RadioButton1_0.Checked = True
                      f.RadioButton5_1.Checked = True
                      Aller_retour_fichier(f)
                      Assert.Equal("2000", f.Text1.Text)
                      Assert.True(f.RadioButton2_3.Checked And f.RadioButton1_0.Checked And f.RadioButton5_1.Checked)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Saves_and_opens_the_settings_of_an_SSI_encoder()
        p.Brancher("BC")
        Try
            p.Sur(Sub(f)
                      f.Text3.Text = "10"
                      f.RadioButton3_1.Checked = True
                      f.RadioButton4_1.Checked = True
                      Aller_retour_fichier(f)
                      Assert.Equal("10", f.Text3.Text)
                      Assert.True(f.RadioButton3_1.Checked And f.RadioButton4_1.Checked)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Save_As_writes_no_file_when_no_interpolation_is_chosen()
        p.Brancher("DD")
        Try
            ' A fresh GUID name means no earlier file can sit at this path, so File.Exists
            ' reflects only what Save As wrote.
            Dim fichier As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".dramerex")
            ' Index -1 leaves no interpolation factor selected, the case in which Save As must
            ' write nothing.
            p.Sur(Sub(f) f.ComboBox1.SelectedIndex = -1)
            p.Choisir_fichier(Sub(f) f.menu_1_sub_1.PerformClick(), fichier)
            Assert.False(File.Exists(fichier))
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub A_file_of_no_known_encoder_is_refused_and_leaves_the_form()
        ' No encoder is plugged here. The values set first are the ones that must still be on the
        ' form after the file is refused.
        p.Sur(Sub(f)
                  f.Text1.Text = "1000"
                  f.RadioButton2_0.Checked = True
                  f.TextBox1.Text = "12" & vbCrLf & "2000" & vbCrLf & "360°" & vbCrLf
              End Sub)
        ' The text begins with "12", which the test treats as no known encoder, so reading it must
        ' produce this message.
        Assert.Equal("The file contain is not correct.", p.Fermer_message(Sub(f) f.lecture_fichier_parametres()))
        p.Sur(Sub(f)
                  Assert.Equal("1000", f.Text1.Text)
                  Assert.True(f.RadioButton2_0.Checked)
              End Sub)
    End Sub

    <Fact>
    Public Sub A_UVW_count_outside_1_to_16_is_programmed_as_1()
        p.Brancher("CD")
        Try
            p.Sur(Sub(f) f.Text2.Text = "20")
            ' 20 is above the 1 to 16 range, so the warning is expected and programming still goes
            ' on with 1.
            Assert.Equal("Bad resolution entry ! Resolution set to 1.", p.Fermer_message(Sub(f) f.programmation.PerformClick()))
            p.Sur(Sub(f)
                      Assert.True(f.com_valide)
                      ' Text2 is asserted only after lecture_codeur_programmable returns True, so
                      ' "1" must come from that call rather than from the "20" that was typed.
                      Assert.True(f.lecture_codeur_programmable())
                      Assert.Equal("1", f.Text2.Text)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub SSI_bits_outside_5_to_16_are_programmed_as_13()
        p.Brancher("BC")
        Try
            p.Sur(Sub(f)
                      ' 10 bits held, so that reading 13 shows what was programmed.
                      Assert.True(f.envoi_trame_write(&H12, &H89))
                      f.Text3.Text = "20"
                  End Sub)
            ' 20 is above 16, so the warning names 13 bits as the width programmed instead.
            Assert.Equal("Bad resolution entry ! Resolution set to 13bits.", p.Fermer_message(Sub(f) f.programmation.PerformClick()))
            p.Sur(Sub(f)
                      Assert.True(f.com_valide)
                      Assert.True(f.lecture_codeur_programmable())
                      ' The form held "20" before this call, so "13" shows the width that was
                      ' programmed, not the width that was typed.
                      Assert.Equal("13", f.Text3.Text)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub A_resolution_outside_1_to_10000_is_not_encoded()
        p.Sur(Sub(f)
                  ' 7 and 9 act as markers: if they are unchanged after a call, that call wrote
                  ' nothing for an out-of-range entry.
                  Dim bas As Byte = 7
                  Dim haut As Byte = 9
                  For Each texte As String In {"0", "10001"}
                      f.Text1.Text = texte
                      f.encodage_resolution_ABZ(f.Text1, bas, haut)
                      Assert.Equal(7, bas)
                      Assert.Equal(9, haut)
                  Next
                  f.Text1.Text = "1024"
                  f.encodage_resolution_ABZ(f.Text1, bas, haut)
                  Assert.Equal(&HFF, bas)
                  Assert.Equal(3, haut)
              End Sub)
    End Sub

End Class
