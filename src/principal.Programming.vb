' Reads the configuration registers of a programmable encoder into the form's controls and writes
' the edited controls back, choosing the register set by ID_encoder_byte. Every exchange goes
' through the frame helpers. Each read's byte arrives in the shared val_lue field and its failure
' flag in error_lecture, while write and check outcomes are gathered in the shared com_valide
' field. lecture_codeur_programmable sets EUROPE and the radio buttons. The save routines encode
' those same buttons, relying on EUROPE from that read, then write the registers, send &H75 with
' 1, read each register back with the value written, and finish with a conditional &H75 write. The
' encodage_/decodage_ helpers convert text entries to register bytes and back, the two reset
' buttons share sub_reset, and the timer tick guards timer1_code against reentry.
Partial Friend Class principal

#Region "Code programmation codeur"
#Region "lecture codeur programmable"
    ''' <summary>
    ''' Returns True unless a read failed or an exception occurred, and updates picture boxes, radio
    ''' buttons and text boxes as it goes. The erreur flag collects error_lecture across the reads,
    ''' so one failed register turns the result False even though later registers are still read and
    ''' shown.
    ''' </summary>
    Function lecture_codeur_programmable() As Boolean
        Dim erreur As Boolean = False
        lecture_codeur_programmable = True

        Dim pointeur As Integer
        Dim position_reference As Long
        Dim Val1 As Byte
        Dim Val2 As Byte
        Dim val_resolution As Byte
        Try

            ' Picture choice by identifier: &HAA, &HAB, &HBB and &HCC show PictureBox3, and &HBC,
            ' &HBD and &HDD show PictureBox1, while &HAC and &HCD wait for the EUROPE test further
            ' down.
            If ID_encoder_byte = &HAA Then
                PictureBox0.Visible = False
                PictureBox3.Visible = True
            End If
            If ID_encoder_byte = &HAB Then
                PictureBox0.Visible = False
                PictureBox3.Visible = True
            End If
            If ID_encoder_byte = &HAC Then
            End If
            If ID_encoder_byte = &HBB Then
                PictureBox0.Visible = False
                PictureBox3.Visible = True
            End If
            If ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
                PictureBox0.Visible = False
                PictureBox1.Visible = True
            End If
            If ID_encoder_byte = &HCC Then
                PictureBox0.Visible = False
                PictureBox3.Visible = True
            End If
            If ID_encoder_byte = &HCD Then
            End If
            If ID_encoder_byte = &HDD Then
                PictureBox0.Visible = False
                PictureBox1.Visible = True
            End If

            Me.Refresh()

            '-----------------------------------------------------------------------------------------
            If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Or ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Or ID_encoder_byte = &HBD Then
                'POSITION OF THE REFERENCE
                envoi_trame_read(&HE, 0)
                ' Bit 5 (&H20) of register &HE, fetched just above, decides EUROPE. For &HBD the
                ' bit is forced set, so that type always takes the EUROPE layout. This read's
                ' error flag is not folded into erreur.
                Val2 = (val_lue And &H20)
                If ID_encoder_byte = &HBD Then 'multiturn numeric encoder
                    Val2 = &H20
                End If

                If Val2 = &H20 Then
                    EUROPE = True
                Else
                    EUROPE = False
                End If
                'encoder_type_value
                If ID_encoder_byte = &HAC Or ID_encoder_byte = &HCD Then 'incremental encoder
                    ' For &HAC and &HCD the signal picture is chosen here: PictureBox1 when EUROPE
                    ' is set and PictureBox2 otherwise.
                    If EUROPE = True Then
                        PictureBox0.Visible = False
                        PictureBox1.Visible = True ' signal +5V
                    Else
                        PictureBox0.Visible = False
                        PictureBox2.Visible = True '2 signaux décalés +5V


                    End If
                End If
                Me.Refresh()
                ' EUROPE decides which detection options are offered. With it set, only 2_0, 2_1
                ' and 2_3 show; otherwise 2_0, 2_2, 2_3, 2_4 and 2_5 show. This is why the
                ' option-register decoding below picks 2_1 or 2_2 from the same stored value.
                If EUROPE = True Then
                    RadioButton2_0.Visible = True
                    RadioButton2_1.Visible = True
                    RadioButton2_2.Visible = False
                    RadioButton2_3.Visible = True
                    RadioButton2_4.Visible = False
                    RadioButton2_5.Visible = False
                Else
                    RadioButton2_0.Visible = True
                    RadioButton2_1.Visible = False
                    RadioButton2_2.Visible = True
                    RadioButton2_3.Visible = True
                    RadioButton2_4.Visible = True
                    RadioButton2_5.Visible = True
                End If

                '-Resolution entry
                com_valide = envoi_trame_read(&H13, 0)

                ' The resolution is split across &H13 (low byte, kept in Val1) and &H14 (high
                ' byte), merged in the same high-then-low order used with MSB and LSB further
                ' down. One is added because the save side stores the entry minus one. The high
                ' byte is fetched only if the low one succeeded.
                erreur = error_lecture
                Val1 = val_lue
                If Not error_lecture Then
                    com_valide = envoi_trame_read(&H14, 0)
                    erreur = erreur Or error_lecture
                    If Not error_lecture Then
                        Text1.Text = merge_16bits(val_lue, Val1) + 1
                    End If
                End If

                '-Signal
                com_valide = envoi_trame_read(&H15, 0)
                erreur = erreur Or error_lecture
                ' Only bit 7 of register &H15 is kept. Its meaning flips between the two
                ' identifier groups and again with EUROPE, so the same bit selects RadioButton1_0
                ' in one case and RadioButton1_1 in another. The save routine builds the bit with
                ' the same four-way mapping.
                val_lue = (val_lue And &H80)
                If Not error_lecture Then
                    If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HCC Then
                        If EUROPE = True Then
                            If val_lue = &H0 Then
                                RadioButton1_0.Checked = True
                            End If
                            If val_lue = &H80 Then
                                RadioButton1_1.Checked = True
                            End If
                        Else
                            If val_lue = &H80 Then
                                RadioButton1_0.Checked = True
                            End If
                            If val_lue = &H0 Then
                                RadioButton1_1.Checked = True
                            End If
                        End If
                    End If
                    If ID_encoder_byte = &HAC Or ID_encoder_byte = &HCD Then
                        If EUROPE = True Then
                            If val_lue = &H80 Then
                                RadioButton1_0.Checked = True
                            End If
                            If val_lue = &H0 Then
                                RadioButton1_1.Checked = True
                            End If
                        Else
                            If val_lue = &H0 Then
                                RadioButton1_0.Checked = True
                            End If
                            If val_lue = &H80 Then
                                RadioButton1_1.Checked = True
                            End If
                        End If
                    End If
                End If

                '-Option register2
                com_valide = envoi_trame_read(&H16, 0)
                erreur = erreur Or error_lecture
                ' Register &H16 is split into bits 1-2 (&H6) and the high nibble. A stored &HD6
                ' gives Val1 = &H6 and nibble &HD0, which selects RadioButton2_3. The value &H50
                ' with the low bits clear is written for both 2_1 and 2_2, so EUROPE chooses
                ' between them. Combinations not listed leave the buttons unchanged.
                Val1 = (val_lue And &H6)
                val_lue = (val_lue And &HF0)
                If Not error_lecture Then
                    Select Case Val1
                        Case &H0
                            If val_lue = &H10 Then
                                RadioButton2_0.Checked = True
                            End If
                            If val_lue = &H50 Then
                                If EUROPE = True Then
                                    RadioButton2_1.Checked = True
                                Else
                                    RadioButton2_2.Checked = True
                                End If
                            End If
                        Case &H6
                            If val_lue = &HD0 Then
                                RadioButton2_3.Checked = True
                            End If
                            If val_lue = &H10 Then
                                RadioButton2_4.Checked = True
                            End If
                            If val_lue = &H50 Then
                                RadioButton2_5.Checked = True
                            End If
                    End Select
                End If

                '-SCAN_Direction(bit5),"if UVWIC is 0 then UVW=4,if UVWIC is 1 then is set to X",NPL
                If ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Then
                    ' An &HFF reply is treated as a failed read. The low six bits go through
                    ' decodage_resolution_UVW, which shows 0 when the byte is not found in
                    ' tableau_UVW.
                    com_valide = envoi_trame_read(&H17, 0)
                    If val_lue = &HFF Then
                        error_lecture = True
                    End If
                    erreur = erreur Or error_lecture
                    val_lue = (val_lue And &H3F)
                    If Not error_lecture Then
                        Text2.Text = decodage_resolution_UVW(val_lue)
                    End If
                    '--------------------------------------------------ecriture dans la RAM (pas dans eeprom)
                    com_valide = envoi_trame_write(&H60, 3)
                    ' These two writes, &H60 with 3 then &H75 with 12, are sent on every &HCC or
                    ' &HCD read, whatever the outcome of the reads above.
                    com_valide = envoi_trame_write(&H75, 12)

                    '-------------------------
                End If

                '------------------------------------------------------------------picmicro
                If ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Then
                    ' For &HAB and &HAC, the byte fetched by envoi_trame_read_micropic with &HF2
                    ' selects RadioButton5_0 for &HFF and RadioButton5_1 for &H45; any other byte
                    ' leaves both as they were. The save routine sends &HF0 or &HF1 and expects
                    ' these same bytes back.
                    If envoi_trame_read_micropic(ID_encoder_byte, &HF2) = True Then
                        If val_lue = &HFF Then
                            RadioButton5_0.Checked = True
                        End If
                        If val_lue = &H45 Then
                            RadioButton5_1.Checked = True
                        End If
                    End If
                End If
            End If
            '-----------------------------------------------------------------------------------------
            If ID_encoder_byte = &HBB Or ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
                GroupBox1.Visible = True
                '-numeric resolution setup 
                '-masks
                com_valide = envoi_trame_read(&H12, 0)
                ' Register &H12 carries a low nibble, kept in pointeur for
                ' decodage_resolution_SSI, and a bit 7 flag for the RadioButton3 pair. An &HFF
                ' reply again counts as failure.
                If val_lue = &HFF Then
                    error_lecture = True
                End If
                erreur = erreur Or error_lecture
                pointeur = (val_lue And &HF)
                Val2 = (val_lue And &H80)
                If Not error_lecture Then
                    If Val2 = &H80 Then
                        RadioButton3_0.Checked = True
                    End If
                    If Val2 = &H0 Then
                        RadioButton3_1.Checked = True
                    End If
                End If
                'resolution
                com_valide = envoi_trame_read(&H11, 0)
                If val_lue = &HFF Then
                    error_lecture = True
                End If
                erreur = erreur Or error_lecture
                ' The low five bits of &H11 (5 or 6 as written by the SSI save) pick the base in
                ' decodage_resolution_SSI. For example, &H11 = 6 with nibble 7 gives 20 - 7 = 13
                ' in Text3, and a base other than 5 or 6 yields 0.
                val_resolution = (val_lue And &H1F)
                If Not error_lecture Then
                    Text3.Text = decodage_resolution_SSI(val_resolution, pointeur)
                End If

                'option_register_1
                com_valide = envoi_trame_read(&H15, 0)
                If val_lue = &HFF Then
                    error_lecture = True
                End If
                erreur = erreur Or error_lecture
                ' When bit 7 of &H15 is clear, it selects RadioButton4_0 for &HBB; for &HBC and
                ' &HBD it is the set bit that selects RadioButton4_0. This mirrors the option
                ' bytes the SSI save writes, with &H04 and &H84 swapped between those types.
                val_lue = (val_lue And &H80)
                If Not error_lecture Then
                    If ID_encoder_byte = &HBB Then
                        If val_lue = &H0 Then
                            RadioButton4_0.Checked = True
                        End If
                        If val_lue = &H80 Then
                            RadioButton4_1.Checked = True
                        End If
                    End If
                    If ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
                        If val_lue = &H80 Then
                            RadioButton4_0.Checked = True
                        End If
                        If val_lue = &H0 Then
                            RadioButton4_1.Checked = True
                        End If
                    End If
                End If
                '--------------------------------------------------ecriture dans la RAM (pas dans eeprom)
                com_valide = envoi_trame_write(&H60, 4)
                '------cette trame efface la RAM en renvoyant des donnees au hasart
                com_valide = envoi_trame_write(&H75, 12)

                '------------------------------------------------------------------------------------                
                '-------------------------

            End If

            ' The &HDD type uses envoi_trame_IC_TW28 instead of the register helpers and shows all
            ' six detection options. Every command is sent twice, and val_lue is kept only after
            ' the second send.
            If ID_encoder_byte = &HDD Then
                RadioButton2_0.Visible = True
                RadioButton2_1.Visible = True
                RadioButton2_2.Visible = True
                RadioButton2_3.Visible = True
                RadioButton2_4.Visible = True
                RadioButton2_5.Visible = True
                'NOMBRE DE POINT INTERPOLATION
                read_encoder_disk_EEPROM_TW28()

                envoi_trame_IC_TW28(&HE0, &HE0, &H0, &H0)
                envoi_trame_IC_TW28(&HE0, &HE0, &H0, &H0)
                pointeur = val_lue
                envoi_trame_IC_TW28(&HE0, &HE0, &H2, &H0)
                envoi_trame_IC_TW28(&HE0, &HE0, &H2, &H0)
                Val1 = val_lue
                envoi_trame_IC_TW28(&HE0, &HE0, &H3, &H0)
                envoi_trame_IC_TW28(&HE0, &HE0, &H3, &H0)
                Val2 = val_lue

                envoi_trame_IC_TW28(&HE0, &H1, &H1, &H0)
                envoi_trame_IC_TW28(&HE0, &H1, &H1, &H0)
                ' Interpolation is a 16-bit value built from two reads, LSB then MSB. erreur is
                ' assigned from the LSB read and ORed with the MSB read.
                LSB = val_lue
                erreur = error_lecture

                envoi_trame_IC_TW28(&HE0, &H1, &H2, &H0)
                envoi_trame_IC_TW28(&HE0, &H1, &H2, &H0)
                MSB = val_lue
                erreur = erreur Or error_lecture
                If Not erreur Then
                    ' The merged raw value is divided by 4. For example, raw 400 gives
                    ' interpolation 100, Text1 shows encoder_disk times 100, and the combo is set
                    ' to index 99. Values outside 1 to 200 leave the combo untouched.
                    interpolation = merge_16bits(MSB, LSB) / 4
                    Text1.Text = encoder_disk * interpolation
                    If interpolation >= 1 And interpolation <= 200 Then
                        ' The combo must hold at least 200 items. Stepping through index 0 and 199
                        ' before the target makes SelectedIndex change onto the final value in
                        ' every case, so a change handler runs for it even if that value was
                        ' already selected. Hiding the box keeps the intermediate steps off
                        ' screen.
                        ComboBox1.Hide()
                        pointeur = interpolation
                        ComboBox1.SelectedIndex = 0
                        ComboBox1.SelectedIndex = 199
                        ComboBox1.SelectedIndex = pointeur - 1
                        ComboBox1.Show()
                    End If
                    Label4.Text = encoder_disk.ToString + " x"
                End If

                'SIGNAL/DIRECTION
                envoi_trame_IC_TW28(&HE0, &H1, &H9, &H0)
                envoi_trame_IC_TW28(&HE0, &H1, &H9, &H0)
                ' The bits of command &H9 are reduced to 0/1 flags: bit 3 into pointeur, bit 1
                ' into Val2 and bit 0 into position_reference. Together with command &H8 (Val1 =
                ' 0, 1 or 3), they pick one signal button and one detection button from the table
                ' below.
                pointeur = (val_lue And &H8)
                Val2 = (val_lue And &H2)
                position_reference = (val_lue And &H1)
                If pointeur = &H8 Then
                    pointeur = &H1
                Else
                    pointeur = &H0
                End If
                If Val2 = &H2 Then
                    Val2 = &H1
                Else
                    Val2 = &H0
                End If

                erreur = erreur Or error_lecture

                'POSITION_OF_REFERENCE
                envoi_trame_IC_TW28(&HE0, &H1, &H8, &H0)
                envoi_trame_IC_TW28(&HE0, &H1, &H8, &H0)
                Val1 = val_lue
                erreur = erreur Or error_lecture

                ' The table is gated on error_lecture from the last read only; failures of earlier
                ' reads still reach erreur. A combination not listed, such as Val1 = 2, checks no
                ' button. For example, Val1 = 1 with all three flags 0 selects RadioButton1_0 and
                ' RadioButton2_2.
                If Not error_lecture Then
                    If Val1 = &H0 Then
                        If pointeur = &H0 And Val2 = &H0 And position_reference = &H0 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_0.Checked = True
                        End If
                        If pointeur = &H1 And Val2 = &H0 And position_reference = &H0 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_0.Checked = True
                        End If
                        If pointeur = &H0 And Val2 = &H1 And position_reference = &H1 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_4.Checked = True
                        End If
                        If pointeur = &H1 And Val2 = &H1 And position_reference = &H1 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_4.Checked = True
                        End If
                    End If
                    If Val1 = &H1 Then
                        If pointeur = &H1 And Val2 = &H1 And position_reference = &H0 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_1.Checked = True
                        End If
                        If pointeur = &H1 And Val2 = &H0 And position_reference = &H0 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_1.Checked = True
                        End If
                        If pointeur = &H0 And Val2 = &H0 And position_reference = &H0 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_2.Checked = True
                        End If
                        If pointeur = &H0 And Val2 = &H0 And position_reference = &H1 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_2.Checked = True
                        End If
                        If pointeur = &H0 And Val2 = &H1 And position_reference = &H1 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_5.Checked = True
                        End If
                        If pointeur = &H0 And Val2 = &H1 And position_reference = &H0 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_5.Checked = True
                        End If
                    End If
                    If Val1 = &H3 Then
                        If pointeur = &H1 And Val2 = &H1 And position_reference = &H0 Then
                            RadioButton1_0.Checked = True
                            RadioButton2_3.Checked = True
                        End If
                        If pointeur = &H1 And Val2 = &H1 And position_reference = &H1 Then
                            RadioButton1_1.Checked = True
                            RadioButton2_3.Checked = True
                        End If
                    End If
                End If

                'picmicro
                If envoi_trame_read_micropic(ID_encoder_byte, &HF2) = True Then
                    If val_lue = &HFF Then
                        RadioButton5_0.Checked = True
                    End If
                    If val_lue = &H45 Then
                        RadioButton5_1.Checked = True
                    End If
                End If
            End If

            Me.Refresh()
            ' ERROR ========================================================
            If Not erreur Then

                ' Success shows a green message. On failure the red message appears only with
                ' mode_debug, but the connection icon always turns red from connected_red.png in
                ' the startup folder, and the result becomes False.
                Label_infos.BackColor = Color.LawnGreen
                Label_infos.Text = "Encoder parameters reading complete"
                Label_infos.Refresh()
                attendre(1)
            Else
                If mode_debug = True Then
                    Label_infos.BackColor = Color.Red
                    Label_infos.Text = "Problem when reading Encoder parameters"
                    Label_infos.Refresh()
                    attendre(1)
                End If
                Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/connected_red.png")
                Picture_connexion_encoder.Refresh()
                lecture_codeur_programmable = False
                attendre(0.5)
            End If
        Catch ex As Exception
            ' An exception from any step above stops the reads at that point and takes the same
            ' failure path, so controls set before it keep their new values.
            If mode_debug = True Then
                Label_infos.BackColor = Color.Red
                Label_infos.Text = "Problem when reading Encoder parameters"
                Label_infos.Refresh()
                attendre(1)
            End If
            Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath + "/connected_red.png")
            Picture_connexion_encoder.Refresh()
            lecture_codeur_programmable = False
            attendre(0.5)
        End Try


        ' Runs after both the success and the failure paths, clearing the status label.
        Label_infos.BackColor = Color.White
        Label_infos.Text = ""
        Me.Refresh()
    End Function

#End Region


#Region "sauvegarde_codeur_incremental_programmable"


    'sauvegarde des parametres du codeur incremental de type programmable
    Sub save_codeur_incremental_programmable_IC_MU()
        ' Encodes the form into registers &H13 to &H16 (plus &HB and &H17 for some identifiers),
        ' requests an update with &H75 = 1, then reads each register back with the value written.
        ' The result is left in com_valide because the Sub returns nothing. A write failure ends
        ' the Sub before the read-back, and non-numeric text in Text1 or Text2 raises an exception
        ' to the caller.
        Dim K As Byte
        Dim Val1 As Byte
        Dim valeur As Integer
        Dim option_value2 As Byte
        Dim Val2 As Byte
        Dim Val3 As Byte
        Dim Val4 As Byte
        Dim Val5 As Byte

        com_valide = True

        '--------------------------------------------------------
        If ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Then 'picmicro
            ' The chosen option is sent as an echo frame (&HF0 or &HF1), and the byte expected
            ' back on the later &HF2 read is kept in Val4. With neither button checked, Val4 stays
            ' 0.
            If RadioButton5_0.Checked = True Then
                Val4 = &HFF
                com_valide = com_valide And envoi_trame_echo(ID_encoder_byte, &HF0)
            End If
            If RadioButton5_1.Checked = True Then
                Val4 = &H45
                com_valide = com_valide And envoi_trame_echo(ID_encoder_byte, &HF1)
            End If
        End If

        '--------------------------------------------------------
        'RELATIVE TYPE
        encodage_resolution_ABZ(Text1, Val2, Val3)

        ' If Text1 is outside 1 to 10000, encodage_resolution_ABZ leaves Val2 and Val3 at 0, and
        ' these writes store zero.
        com_valide = com_valide And envoi_trame_write(&H13, Val2)
        com_valide = com_valide And envoi_trame_write(&H14, Val3)



        '-Interpolation-8,pulse per__/4,4*" & Chr(39) & " with channel A,B,Zi

        valeur = Text1.Text
        ' The cascade ends on the last threshold the entry is below, and any entry under 15650
        ' also sets bit 5 (&H20). For example, 1000 is below 15650, 7800, 3906 and 1953 but not
        ' 977, so option_value2 = 4; an entry of 20000 leaves both values at 0.
        K = &H0
        Val1 = &H0
        option_value2 = &H0
        If valeur < 15650 Then
            option_value2 = &H1
            Val1 = &H20
        End If
        If valeur < 7800 Then
            option_value2 = &H2
        End If
        If valeur < 3906 Then
            option_value2 = &H3
        End If
        If valeur < 1953 Then
            option_value2 = &H4
        End If
        If valeur < 977 Then
            option_value2 = &H5
        End If
        If valeur < 244 Then
            option_value2 = &H6
        End If
        If valeur < 61 Then
            option_value2 = &H7
        End If
        '-Interpolation


        '-Signal
        If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HCC Then
            ' In the &HAA/&HAB/&HCC group, bit 7 is set for RadioButton1_1 under EUROPE and for
            ' RadioButton1_0 otherwise; the &HAC/&HCD group is the reverse, matching the read. For
            ' example, &HAA with EUROPE, RadioButton1_1 and entry 1000 gives &H80 + &H20 + 4 =
            ' &HA4. An identifier in neither group writes K = 0.
            If EUROPE = True Then
                If RadioButton1_0.Checked = True Then
                    K = Val1 + option_value2
                End If
                If RadioButton1_1.Checked = True Then
                    K = &H80 + Val1 + option_value2
                End If
            Else
                If RadioButton1_0.Checked = True Then
                    K = &H80 + Val1 + option_value2
                End If
                If RadioButton1_1.Checked = True Then
                    K = Val1 + option_value2
                End If
            End If
        End If
        If ID_encoder_byte = &HAC Or ID_encoder_byte = &HCD Then
            If EUROPE = True Then
                If RadioButton1_0.Checked = True Then
                    K = &H80 + Val1 + option_value2
                End If
                If RadioButton1_1.Checked = True Then
                    K = Val1 + option_value2
                End If
            Else
                If RadioButton1_0.Checked = True Then
                    K = Val1 + option_value2
                End If
                If RadioButton1_1.Checked = True Then
                    K = &H80 + Val1 + option_value2
                End If
            End If
        End If
        com_valide = com_valide And envoi_trame_write(&H15, K)

        '-Option register 2
        '-Detection_method,Counting
        Val1 = &H0
        ' Each detection option maps to one byte whose high nibble and bits 1-2 the read decodes.
        ' Options 2_1 and 2_2 both write &H50, so which one reads back depends on EUROPE. With no
        ' button checked, &H00 is written.
        If RadioButton2_0.Checked = True Then
            Val1 = &H10
        End If
        If RadioButton2_1.Checked = True Or RadioButton2_2.Checked = True Then
            Val1 = &H50
        End If
        If RadioButton2_3.Checked = True Then
            Val1 = &HD6
        End If
        If RadioButton2_4.Checked = True Then
            Val1 = &H16
        End If
        If RadioButton2_5.Checked = True Then
            Val1 = &H56
        End If
        com_valide = com_valide And envoi_trame_write(&H16, Val1)


        'power management byte
        'on a voulu mettre systematiquement le power management byte à power_down
        If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Then
            com_valide = com_valide And envoi_trame_write(&HB, 0)
        End If


        '-SCAN_Direction(bit5),"if UVWIC is 0 then UVW=4,if UVWIC is 1 then is set to X",NPL
        If ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Then
            ' A Text2 value outside 1 to 16 shows a message box and falls back to tableau_UVW(0).
            encodage_resolution_UVW(Text2, Val5)
            com_valide = com_valide And envoi_trame_write(&H17, Val5)
        End If


        'UPDATE du codeur
        com_valide = com_valide And envoi_trame_write(&H75, 1)


        ' The read-back runs only when every write succeeded. Otherwise the Sub leaves with
        ' com_valide False and the status label unchanged.
        attendre(0.1)

        If com_valide = True Then
            Label_infos.Text = "Checking..."
            Label_infos.Refresh()


        Else
            Exit Sub
        End If


        ' Each read passes the value just written as its second argument, and its Boolean result
        ' is ANDed into com_valide, so any single False makes the whole save report False.
        com_valide = com_valide And envoi_trame_read(&H13, Val2)
        com_valide = com_valide And envoi_trame_read(&H14, Val3)
        com_valide = com_valide And envoi_trame_read(&H15, K)
        com_valide = com_valide And envoi_trame_read(&H16, Val1)

        If ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Then 'picmicro
            com_valide = com_valide And envoi_trame_read_micropic(ID_encoder_byte, &HF2)
            ' This check compares val_lue directly against Val4, in addition to the helper's own
            ' result.
            If val_lue <> Val4 Then
                com_valide = False
            End If
        End If

        If ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Then
            com_valide = com_valide And envoi_trame_read(&H17, Val5)
            ' For &HCC and &HCD the save ends with &HB = &H11 and &H60 = 3. The &H75 = &HC write
            ' is sent only when every earlier step succeeded.
            com_valide = com_valide And envoi_trame_write(&HB, &H11)
            com_valide = com_valide And envoi_trame_write(&H60, &H3)
            If com_valide = True Then
                com_valide = com_valide And envoi_trame_write(&H75, &HC)
            End If
        End If



        '------------------------------------------------------------------------

    End Sub




    'sauvegarde des parametres du codeur absolu SSI de type programmable
    Sub save_codeur_absolu_SSI_programmable_IC_MU()
        ' Writes the base 6 (&HBB) or 5 (&HBC, &HBD) to &H11, the offset and bit 7 flag to &H12,
        ' option register 1 to &H15 and 7 to &H25. For &HBD only, it also writes the resolution
        ' and detection byte to &H13, &H14 and &H16, then requests an update and reads back. Any
        ' other identifier leaves Val7 at 0, so encodage_resolution_SSI sets nothing and &H12
        ' carries only the flag.
        Dim Val1 As Byte
        Dim valeur As Integer
        Dim option_value2 As Byte
        Dim Val2 As Byte
        Dim Val4 As Byte
        Dim Val5 As Byte
        Dim Val6 As Byte
        Dim Val7 As Byte
        Dim Val8 As Byte
        Dim code_interpolation As Byte
        com_valide = True

        If ID_encoder_byte = &HBB Then
            Val7 = 6
        End If
        If ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
            Val7 = 5
        End If

        com_valide = com_valide And envoi_trame_write(&H11, Val7)

        encodage_resolution_SSI(Text3, Val7, Val6)

        If RadioButton3_0.Checked = True Then
            Val5 = &H80
        End If
        If RadioButton3_1.Checked = True Then
            Val5 = &H0
        End If

        ' Example: &HBB with Text3 = 13 gives Val6 = 20 - 13 = 7, and with RadioButton3_0 checked
        ' &H12 receives &H87. For entries 5 to 16 the offset stays below 16, so it never touches
        ' the flag bit.
        com_valide = com_valide And envoi_trame_write(&H12, Val5 + Val6)

        If ID_encoder_byte = &HBD Then
            '-RELATIVE TYPE
            encodage_resolution_ABZ(Text1, Val4, Val2)

            ' Same encoding as the incremental save: the count minus one, with the low byte going
            ' to &H13 and the high byte to &H14.
            com_valide = com_valide And envoi_trame_write(&H13, Val4)
            com_valide = com_valide And envoi_trame_write(&H14, Val2)


            'option 2
            Val1 = &H0
            ' This is the same byte table as the incremental save, so the same read code decodes
            ' it.
            If RadioButton2_0.Checked = True Then
                Val1 = &H10
            End If
            If RadioButton2_1.Checked = True Or RadioButton2_2.Checked = True Then
                Val1 = &H50
            End If

            If RadioButton2_3.Checked = True Then
                Val1 = &HD6
            End If
            If RadioButton2_4.Checked = True Then
                Val1 = &H16
            End If
            If RadioButton2_5.Checked = True Then
                Val1 = &H56
            End If

            com_valide = com_valide And envoi_trame_write(&H16, Val1)
        End If



        'option 1
        If ID_encoder_byte = &HBB Then
            ' Option register 1 is &H04 or &H84, with the meaning of bit 7 swapped between &HBB
            ' and &HBC to match the read. If no button is checked, the register receives 0.
            If RadioButton4_0.Checked = True Then
                option_value2 = &H4
            End If
            If RadioButton4_1.Checked = True Then
                option_value2 = &H84
            End If
        End If

        If ID_encoder_byte = &HBC Then
            If RadioButton4_0.Checked = True Then
                option_value2 = &H84
            End If
            If RadioButton4_1.Checked = True Then
                option_value2 = &H4
            End If
        End If

        ' For &HBD, option register 1 is built like the incremental save: bit 7 from
        ' RadioButton4_0, plus bit 5 and the interpolation code from Text1's thresholds. For
        ' example, 500 gives code 5 (below 977 but not below 244), and with RadioButton4_0 the
        ' byte is &H80 + &H20 + 5 = &HA5.
        If ID_encoder_byte = &HBD Then
            Val8 = &H0
            code_interpolation = &H0
            valeur = Text1.Text
            If valeur < 15650 Then
                code_interpolation = &H1
                Val8 = &H20
            End If
            If valeur < 7800 Then
                code_interpolation = &H2
            End If
            If valeur < 3906 Then
                code_interpolation = &H3
            End If
            If valeur < 1953 Then
                code_interpolation = &H4
            End If
            If valeur < 977 Then
                code_interpolation = &H5
            End If
            If valeur < 244 Then
                code_interpolation = &H6
            End If
            If valeur < 61 Then
                code_interpolation = &H7
            End If
            If RadioButton4_0.Checked = True Then
                option_value2 = &H80 + Val8 + code_interpolation
            End If
            If RadioButton4_1.Checked = True Then
                option_value2 = Val8 + code_interpolation
            End If
        End If
        com_valide = com_valide And envoi_trame_write(&H15, option_value2)


        '-option_register_3,pulse per__/4,4*x__
        com_valide = com_valide And envoi_trame_write(&H25, 7)


        'UPDATE du codeur
        com_valide = com_valide And envoi_trame_write(&H75, 1)


        attendre(0.1)

        ' Same gate as the incremental save: a failed write ends the Sub before the read-back.
        If com_valide = True Then
            Label_infos.Text = "Checking..."
            Label_infos.Refresh()


        Else
            Exit Sub
        End If
        ' The read-back arguments reuse the values written, for example Val5 + Val6 for &H12.
        com_valide = com_valide And envoi_trame_read(&H12, Val5 + Val6)
        com_valide = com_valide And envoi_trame_read(&H11, Val7)


        'option 1
        com_valide = com_valide And envoi_trame_read(&H15, option_value2)
        If ID_encoder_byte = &HBD Then
            '-RELATIVE TYPE
            com_valide = com_valide And envoi_trame_read(&H13, Val4)
            com_valide = com_valide And envoi_trame_read(&H14, Val2)

            'option 2
            com_valide = com_valide And envoi_trame_read(&H16, Val1)


        End If

        'power management byte
        com_valide = com_valide And envoi_trame_write(&HB, &HC)


        ' The &HB = &HC write above happens whatever the read-back gave, while &H75 = &HC is sent
        ' only if com_valide is still True.
        com_valide = com_valide And envoi_trame_write(&H60, &H4)
        If com_valide = True Then
            com_valide = com_valide And envoi_trame_write(&H75, &HC)
        End If

    End Sub


#End Region



    ''' <summary>
    ''' Turns the count in a text box into the two bytes stored in &amp;H13 and &amp;H14, after
    ''' subtracting one. Entries outside 1 to 10000 leave both ByRef bytes untouched, and
    ''' non-numeric text raises an exception from CType. Intermediate strings and values are also
    ''' written to debug_page.
    ''' </summary>
    Sub encodage_resolution_ABZ(ByVal champ_text As TextBox, ByRef val_L As Byte, ByRef val_H As Byte)
        Dim val_HEX1 As String
        Dim val_HEX2 As String
        Dim val_HEX3 As String
        Dim val_HEX4 As String
        Dim val_byte1 As Byte
        Dim val_byte2 As Byte
        Dim val_HEX As String
        Dim taille_Val_hex As Integer
        Dim valeur As Integer

        valeur = CType(champ_text.Text, Integer) - 1
        If valeur < 0 Or valeur > 9999 Then
            Exit Sub
        End If

        ' Example: 2048 becomes 2047, Hex "7FF", padded to "000007FF". The last pair "FF" goes to
        ' val_L and "07" goes to val_H through HEX_to_DEC. Because the value never exceeds 9999
        ' (&H270F), only the last four digits can be non-zero.
        val_HEX = Hex(valeur)
        taille_Val_hex = Len(val_HEX)

        debug_page.Text_DEC.Text &= "  " & valeur
        debug_page.Text_DEC.Refresh()
        If taille_Val_hex = 0 Then
            Exit Sub
        End If
        If taille_Val_hex > 8 Then
            Exit Sub
        End If

        val_HEX1 = ""

        If taille_Val_hex = 1 Then
            val_HEX1 = "0000000" + val_HEX
        End If
        If taille_Val_hex = 2 Then
            val_HEX1 = "000000" + val_HEX
        End If
        If taille_Val_hex = 3 Then
            val_HEX1 = "00000" + val_HEX
        End If
        If taille_Val_hex = 4 Then
            val_HEX1 = "0000" + val_HEX
        End If
        If taille_Val_hex = 5 Then
            val_HEX1 = "000" + val_HEX
        End If
        If taille_Val_hex = 6 Then
            val_HEX1 = "00" + val_HEX
        End If
        If taille_Val_hex = 7 Then
            val_HEX1 = "0" + val_HEX
        End If
        If taille_Val_hex = 8 Then
            val_HEX1 = val_HEX

        End If
        val_HEX4 = Mid$(val_HEX1, 1, 2)
        val_HEX3 = Mid$(val_HEX1, 3, 2)
        val_HEX2 = Mid$(val_HEX1, 5, 2)
        val_HEX1 = Mid$(val_HEX1, 7, 2)


        debug_page.Text1.Text = debug_page.Text1.Text + val_HEX1 + vbCrLf + val_HEX2 + vbCrLf
        debug_page.Text1.Refresh()
        debug_page.Text_HEX.Text = val_HEX2 + val_HEX1
        debug_page.Text_HEX.Refresh()

        val_L = HEX_to_DEC(val_HEX1)
        val_H = HEX_to_DEC(val_HEX2)

        ' swap is applied to copies that feed only the debug display; the ByRef outputs keep the
        ' unswapped bytes.
        val_byte1 = swap(val_L)
        val_byte2 = swap(val_H)
        debug_page.Text2.Text = val_L & vbCrLf
        debug_page.Text2.Refresh()
        debug_page.Text2.Text &= val_H & vbCrLf
        debug_page.Text2.Refresh()
        debug_page.Text3.Text = val_byte1 & vbCrLf
        debug_page.Text3.Text &= val_byte2 & vbCrLf
        debug_page.Text3.Refresh()

        debug_page.Text4.Text = Hex(val_byte1) + vbCrLf
        debug_page.Text4.Text += Hex(val_byte2) + vbCrLf
        debug_page.Text4.Refresh()
    End Sub

#Region "resolution_UVW"
    ''' <summary>
    ''' Maps a resolution entry N from 1 to 16 to tableau_UVW(N - 1). Any other number shows a
    ''' message box and uses the first entry, and non-numeric text raises an exception from CType.
    ''' </summary>
    Sub encodage_resolution_UVW(ByVal champ_text As TextBox, ByRef valeur As Byte)
        Dim position As Integer

        position = CType(champ_text.Text, Integer) - 1
        If position < 0 Or position > 15 Then
            position = 0
            MsgBox("Bad resolution entry ! Resolution set to 1.")
        End If

        valeur = tableau_UVW(position)

    End Sub

    ''' <summary>
    ''' Scans tableau_UVW from the start and returns the 1-based index of the first match.
    ''' Duplicates therefore resolve to the lowest position, and a byte that is absent gives 0.
    ''' </summary>
    Function decodage_resolution_UVW(ByVal valeur As Byte) As Integer
        Dim K As Integer
        Dim val As Integer
        Dim dimension As Integer

        decodage_resolution_UVW = 0
        val = 0
        dimension = tableau_UVW.Length
        K = val
        While K < dimension
            If tableau_UVW(K) = valeur Then
                val = K + 1
                Exit While
            End If
            K = K + 1
        End While
        decodage_resolution_UVW = val

    End Function
#End Region


#Region "resolution_SSI"

    ''' <summary>
    ''' Turns a bit count of 5 to 16 into the offset for &amp;H12, using val_H as the base already
    ''' chosen by the caller: 20 - bits for base 6 and 19 - bits for base 5, so 16 bits gives 4 or
    ''' 3. Out-of-range entries fall back to 13 after a message box, and any other base leaves val_L
    ''' unchanged.
    ''' </summary>
    Sub encodage_resolution_SSI(ByVal champ_text As TextBox, ByRef val_H As Byte, ByRef val_L As Byte)
        Dim valeur As Integer

        valeur = champ_text.Text

        If valeur < 5 Or valeur > 16 Then
            valeur = 13
            MsgBox("Bad resolution entry ! Resolution set to 13bits.")
        End If


        If val_H = &H6 Then
            val_L = 20 - valeur
        End If
        If val_H = &H5 Then
            val_L = 19 - valeur
        End If

    End Sub

    ''' <summary>
    ''' Inverse of encodage_resolution_SSI: offset 7 gives 13 with base 6 and 12 with base 5. Any
    ''' other base returns the default 0.
    ''' </summary>
    Function decodage_resolution_SSI(ByVal val_H As Byte, ByVal val_L As Byte) As Integer
        If val_H = &H6 Then
            decodage_resolution_SSI = 20 - val_L
        End If
        If val_H = &H5 Then
            decodage_resolution_SSI = 19 - val_L
        End If
    End Function
#End Region


#End Region
#Region "reset codeur / sauvegarde des infos dans l eeprom du codeur"


    ''' <summary>
    ''' Both reset buttons run the same routine.
    ''' </summary>
    Sub Button_RAZ_INC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button_RAZ_INC.Click
        sub_reset()
    End Sub

    Sub Button_RAZ_ABS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button_RAZ_ABS.Click
        sub_reset()
    End Sub


    ''' <summary>
    ''' Sends &amp;H75 with 9. Only on success are both buttons turned green and disabled, so a
    ''' failed attempt can be retried from either button.
    ''' </summary>
    Sub sub_reset()
        com_valide = True
        com_valide = com_valide And envoi_trame_write(&H75, &H9)
        If com_valide = True Then
            Button_RAZ_INC.BackColor = Color.LawnGreen
            Button_RAZ_INC.Refresh()
            Button_RAZ_ABS.BackColor = Color.LawnGreen
            Button_RAZ_ABS.Refresh()
            Button_RAZ_INC.Enabled = False
            Button_RAZ_ABS.Enabled = False
        End If
    End Sub

#End Region


    ''' <summary>
    ''' timer1_fired stops a tick from entering timer1_code while a previous call has not yet
    ''' returned. debug_page.spy shows which handler last ran.
    ''' </summary>
    Sub timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If timer1_fired = True Then
            Exit Sub
        End If
        debug_page.spy.Text = "P1 Timer1"
        debug_page.spy.Refresh()
        timer1_fired = True

        timer1_code()

        timer1_fired = False
        debug_page.spy.Refresh()

    End Sub

End Class
