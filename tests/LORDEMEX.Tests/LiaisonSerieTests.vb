''' <summary>
''' Detection and reading of each encoder family through the serial link, with the page laid out
''' for it; unplugging; and the rules that the reading rests on.
''' </summary>
<Collection("Programme")>
Public Class LiaisonSerieTests

    ''' <summary>
    ''' One program instance is shared by every test in the Programme collection, passed in by xUnit
    ''' through the collection fixture, so each test must unplug before it ends.
    ''' </summary>
    Private ReadOnly p As Programme

    Public Sub New(ByVal programme As Programme)
        p = programme
    End Sub

    <Fact>
    Public Sub Reads_an_incremental_encoder_with_its_output()
        ' The ID is read as hex, so "AB" makes Brancher wait until ID_encoder_byte is &HAB and
        ' Timer2 runs. The Finally below unplugs even when an assertion fails, so the next test
        ' starts from detection.
        p.Brancher("AB")
        Try
            p.Sur(Sub(f)
                      Assert.Equal("LP SERIES INCREMENTAL", f.codeur_type)
                      Assert.True(f.programmation.Enabled And f.lecture.Enabled)
                      Assert.Equal("1024", f.Text1.Text)
                      Assert.True(f.RadioButton2_0.Checked)
                      Assert.True(f.RadioButton1_1.Checked)
                      Assert.True(f.RadioButton5_0.Checked)
                      ' Plain incremental layouts sit on the first tab, whose title carries the
                      ' type while the second tab's title is cleared.
                      Assert.Equal(0, f.TabControl1.SelectedIndex)
                      Assert.Equal("LP SERIES INCREMENTAL", f.TabPage1.Text)
                      Assert.Equal("", f.TabPage2.Text)
                      Assert.True(f.GroupBox1.Visible And f.GroupBox2.Visible And f.GroupBox3.Visible And f.GroupBox4.Visible)
                      ' Panel2 and ComboBox1 belong to the UVW and interpolated layouts, so they
                      ' stay hidden here.
                      Assert.False(f.Panel2.Visible Or f.ComboBox1.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Reads_an_incremental_UVW_encoder()
        p.Brancher("CD")
        Try
            p.Sur(Sub(f)
                      Assert.Equal("INCREMENTAL + UVW", f.codeur_type)
                      Assert.Equal("4", f.Text2.Text)
                      Assert.True(f.RadioButton1_0.Checked)
                      ' The UVW layout adds Panel2 with its label and Text2, and drops the
                      ' GroupBox4 that the plain incremental page shows.
                      Assert.True(f.Label2.Visible And f.Panel2.Visible And f.Text2.Visible)
                      Assert.Equal("UVW:1..16", f.Label2.Text)
                      Assert.True(f.GroupBox1.Visible And f.GroupBox2.Visible And f.GroupBox3.Visible)
                      Assert.False(f.GroupBox4.Visible Or f.ComboBox1.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Reads_an_SSI_encoder()
        p.Brancher("BC")
        Try
            p.Sur(Sub(f)
                      Assert.Equal("ABSOLUTE SSI", f.codeur_type)
                      Assert.Equal("13", f.Text3.Text)
                      Assert.True(f.RadioButton3_0.Checked)
                      Assert.True(f.RadioButton4_0.Checked)
                      ' SSI encoders select the second tab instead, with the first tab's title
                      ' cleared.
                      Assert.Equal(1, f.TabControl1.SelectedIndex)
                      Assert.Equal("", f.TabPage1.Text)
                      Assert.Equal("ABSOLUTE SSI", f.TabPage2.Text)
                      Assert.True(f.GroupBox5.Visible And f.GroupBox6.Visible And f.GroupBox7.Visible)
                      Assert.True(f.Picture6.Visible And f.Picture7.Visible And f.Button_RAZ_ABS.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Reads_an_SSI_ABZ_encoder_on_both_tabs()
        p.Brancher("BD")
        Try
            p.Sur(Sub(f)
                      Assert.Equal("13", f.Text3.Text)
                      Assert.Equal("1024", f.Text1.Text)
                      Assert.True(f.RadioButton2_0.Checked)
                      Assert.Equal(1, f.TabControl1.SelectedIndex)
                      Assert.True(f.GroupBox5.Visible And f.GroupBox6.Visible And f.GroupBox7.Visible)
                      ' A combined SSI + ABZ encoder fills both tabs, so both titles carry the
                      ' type while the second tab stays selected.
                      Assert.Equal("ABSOLUTE SSI + ABZ", f.TabPage1.Text)
                      Assert.Equal("ABSOLUTE SSI + ABZ", f.TabPage2.Text)
                      ' Visible is false for controls on a tab page that isn't shown, so the first
                      ' tab is selected before its group boxes are checked.
                      f.TabControl1.SelectedIndex = 0
                      Assert.True(f.GroupBox1.Visible And f.GroupBox3.Visible)
                      Assert.False(f.GroupBox2.Visible Or f.GroupBox4.Visible Or f.Panel2.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Reads_the_interpolated_encoder()
        p.Brancher("DD")
        Try
            p.Sur(Sub(f)
                      Assert.Equal("INCREMENTAL INTERPOLATED", f.codeur_type)
                      ' The resolution is the base 1024 times the chosen factor: 1024 x 100 gives
                      ' the 102400 in Text1, which is disabled because its value follows from the
                      ' factor.
                      Assert.Equal("100", f.ComboBox1.SelectedItem)
                      Assert.Equal("1024 x", f.Label4.Text)
                      Assert.Equal("102400", f.Text1.Text)
                      Assert.True(f.RadioButton1_0.Checked And f.RadioButton2_0.Checked And f.RadioButton5_0.Checked)
                      Assert.True(f.GroupBox4.Visible And f.ComboBox1.Visible And f.Label4.Visible)
                      Assert.False(f.Text1.Enabled)
                      Assert.False(f.Panel2.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Reads_the_interpolated_encoder_whose_replies_come_in_pieces()
        p.Brancher("DD", True)
        Try
            p.Sur(Sub(f)
                      Assert.Equal("100", f.ComboBox1.SelectedItem)
                      Assert.Equal("102400", f.Text1.Text)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Unplugged_the_program_waits_and_finds_the_encoder_again()
        p.Brancher("AA")
        ' Debrancher returns True once Timer2 has stopped, Timer1 runs again and no encoder is
        ' flagged, which means the program is back to detection.
        Assert.True(p.Debrancher())
        p.Sur(Sub(f)
                  Assert.False(f.GroupBox1.Visible)
                  Assert.False(f.Picture_connexion_encoder.Visible)
              End Sub)
        ' Plugging the same ID in again must be read just as the first time, which shows that
        ' detection resumed.
        p.Brancher("AA")
        p.Debrancher()
    End Sub

    <Fact>
    Public Sub EUROPE_bit_gives_the_meaning_of_the_signal_and_the_Z_pulse_registers()
        p.Brancher("AA")
        Try
            p.Sur(Sub(f)
                      ' Factory: EUROPE, signal bit 7 set.
                      Assert.True(f.envoi_trame_write(&H16, &H50))
                      ' Each write is followed by a fresh read, so the page reflects the register
                      ' just written.
                      Assert.True(f.lecture_codeur_programmable())
                      Assert.True(f.EUROPE)
                      Assert.True(f.RadioButton1_1.Checked)
                      Assert.True(f.RadioButton2_1.Checked And f.RadioButton2_1.Visible)
                      Assert.False(f.RadioButton2_2.Visible Or f.RadioButton2_4.Visible Or f.RadioButton2_5.Visible)

                      ' After 0 is written at &HE, EUROPE reads as off and the signal choices
                      ' swap: RadioButton2_1 is hidden and RadioButton2_2 is shown and checked.
                      Assert.True(f.envoi_trame_write(&HE, 0))
                      Assert.True(f.lecture_codeur_programmable())
                      Assert.False(f.EUROPE)
                      Assert.True(f.RadioButton1_0.Checked)
                      Assert.True(f.RadioButton2_2.Checked And f.RadioButton2_2.Visible)
                      Assert.False(f.RadioButton2_1.Visible)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub Option_register_2_decodes_bits_1_2_with_the_high_nibble()
        p.Brancher("AA")
        Try
            p.Sur(Sub(f)
                      ' The three values share the low nibble 6, with bits 1 and 2 set, and differ
                      ' only in the high nibble (D, 1 or 5), which alone picks the expected
                      ' button.
                      For Each cas As Tuple(Of Byte, RadioButton) In {Tuple.Create(CByte(&HD6), f.RadioButton2_3), Tuple.Create(CByte(&H16), f.RadioButton2_4), Tuple.Create(CByte(&H56), f.RadioButton2_5)}
                          Assert.True(f.envoi_trame_write(&H16, cas.Item1))
                          Assert.True(f.lecture_codeur_programmable())
                          ' The button's name is the failure message, telling which case failed.
                          Assert.True(cas.Item2.Checked, cas.Item2.Name)
                      Next
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

    <Fact>
    Public Sub A_reply_of_FF_is_a_read_error()
        p.Brancher("CD")
        Try
            p.Sur(Sub(f)
                      Assert.True(f.envoi_trame_write(&H17, &HFF))
                      ' A register holding &HFF makes the read report failure.
                      Assert.False(f.lecture_codeur_programmable())
                      ' Text2 still shows the 4 from the earlier successful read, so a failed read
                      ' leaves the page as it was.
                      Assert.Equal("4", f.Text2.Text)
                  End Sub)
        Finally
            p.Debrancher()
        End Try
    End Sub

End Class
