Imports System.IO.Ports
Imports System.Threading
Partial Class principal


    ''' <summary>
    ''' Runs on each Timer1 tick. The chrono at the end is only updated when the early exit is not
    ''' taken.
    ''' </summary>
    Public Sub timer1_code()

        Dim debut As DateTime = DateTime.Now
        debug_page.Text1.Text = ""
        debug_page.Text2.Text = ""
        debug_page.Text_DEC.Text = ""
        debug_page.Text_HEX.Text = ""

        ' Timer1 keeps ticking but does nothing while a detection pass is running or pending.
        If thread_tache_DETECTION_done = False Then 'attente de fin d'exécution par la detection de port série
            'taches en background non achevées
            Exit Sub
        End If


        If detection_module_ok = True And detection_codeur_ok = True Then 'si un mudule et un codeur sont connectés



            Label_infos.BackColor = Color.LawnGreen
            Label_infos.Text = codeur_type + " encoder connected"
            Label_infos.Refresh()

            ' An ID matching none of these runs no init, but the read below still happens.
            If ID_encoder_byte = &HAA Then init_codeur_incremental()
            If ID_encoder_byte = &HAB Then init_codeur_incremental_VPD()
            If ID_encoder_byte = &HAC Then init_codeur_incremental_VPD()

            If ID_encoder_byte = &HBB Then init_codeur_absolu_SSI()
            If ID_encoder_byte = &HBC Then init_codeur_absolu_SSI()
            If ID_encoder_byte = &HBD Then init_codeur_absolu_SSI_ABZ()

            If ID_encoder_byte = &HCC Then init_codeur_incremental_UVW()
            If ID_encoder_byte = &HCD Then init_codeur_incremental_UVW()

            If ID_encoder_byte = &HDD Then init_codeur_incremental_INTERPOLE()

            ' On success polling moves from Timer1 to Timer2; on failure reconnect is called and
            ' Timer1 keeps running.
            If lecture_codeur_programmable() Then
                Timer1.Enabled = False 'arret de timer1
                timer2_fired = False
                Timer2.Enabled = True 'lancement de timer2
            Else
                reconnect()
            End If


        Else

            ' The flag must be cleared before Interrupt, so the woken thread finds a pending
            ' request and runs a new detection pass.
            thread_tache_DETECTION_done = False
            thread_tache_DETECTION.Interrupt()

        End If


        Dim fin As DateTime = DateTime.Now
        Dim duree As TimeSpan = fin.Subtract(debut) 'chrono de la durée du cycle de programme
        debug_page.chrono_0.Text = duree.TotalSeconds.ToString("0.000") & "s"
        debug_page.chrono_0.Refresh()


    End Sub

    Public Sub initialisation_threads()

        ' This shared setting turns off the cross-thread check for every control in the process,
        ' not just this form.
        CheckForIllegalCrossThreadCalls = False

        'création du thread pour la détection et la gestion port com des encodeurs
        thread_tache_DETECTION = New Thread(AddressOf tache_DETECTION)
        ' Set True before Start so the new thread goes straight to sleep; the first detection runs
        ' only when timer1_code clears the flag and interrupts it.
        thread_tache_DETECTION_done = True
        thread_tache_DETECTION.Start()

    End Sub

    ''' <summary>
    ''' Runs for the whole life of the program, doing one detection pass per request. Any exception
    ''' from detection is swallowed and the pass still counts as done, so timer1_code never waits on
    ''' a failed pass.
    ''' </summary>
    Public Sub tache_DETECTION()

        While True 'boucle infinie : le thread est permanent dans le programme

            If thread_tache_DETECTION_done = False Then
                'la tâche n'a pas été exécutée et demandée

                Try
                    detecter_port_com()
                Catch
                    'on continue avec encore un cycle de recherche de module avec ce port com
                End Try
                thread_tache_DETECTION_done = True

            End If

            Try
                ' Only Interrupt ends this sleep. An Interrupt that arrives while the thread is
                ' not blocked stays pending and ends the next Sleep at once, giving one more turn
                ' of the loop.
                Thread.Sleep(Timeout.Infinite)
            Catch ex As ThreadInterruptedException
                'l'interruption du thread est une sécurité de manipulation de thread
            End Try

        End While

    End Sub

    Public Sub timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick

        If timer2_fired = False Then 'le timer n'a pas encore été déclenché
            debug_page.spy.Text = "P1 Timer2"
            debug_page.spy.Refresh()


            ' Guards against re-entry while timer2_code runs; the flag is cleared only when
            ' timer2_code returns.
            timer2_fired = True 'empechement de la reprise du timer
            timer2_code()
            timer2_fired = False
            debug_page.spy.Text = ""
            debug_page.spy.Refresh()


        End If


    End Sub

    ''' <summary>
    ''' Any exception in this routine ends the whole application through End.
    ''' </summary>
    Public Sub timer2_code()

        Dim debut As DateTime = DateTime.Now

        Try

            'activation de la Led activité PC en lecture
            Button_led.Visible = True
            Button_led.BackColor = Color.LawnGreen
            Button_led.Refresh()

            If mode_debug = True Then 'effacement de la fenetre de mode debug
                debug_page.emission.Text = ""
                debug_page.reception.Text = ""
                debug_page.Refresh()
            End If

            ' Sent on every tick; a failed echo calls ferme_port_com unless setup mode is active.
            If envoi_trame_echo(ID_encoder_byte, &H45) = False And mode_setup = False Then
                'erreur de réponse à la requete : commande inconnue par le codeur
                'ou erreur de comm

                'plus de réponse du module à l'instant t+1 donc on change de configuration de variables

                ferme_port_com()

            End If

            Button_led.BackColor = Color.Green
            Button_led.Refresh()

        Catch ex As Exception
            End
        End Try

        Dim fin As DateTime = DateTime.Now
        Dim duree As TimeSpan = fin.Subtract(debut) 'chrono de la durée du cycle de programme
        debug_page.chrono_0.Text = duree.TotalSeconds.ToString("0.000") & "s"
        debug_page.chrono_0.Refresh()

    End Sub

    ''' <summary>
    ''' Busy wait on the calling thread: on the UI thread the form neither repaints nor handles
    ''' input meanwhile, so callers call Refresh before waiting for text to show.
    ''' </summary>
    Public Sub attendre(ByVal seconds As Double)

        'attente active pendant un temps donné
        Dim tempo As DateTime = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < tempo
        End While

    End Sub

    Public Sub principal_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier keys sit above bit 16 in KeyData, so this gives 1 for Shift, 2 for Control, 4
        ' for Alt. Example: Control+F12 gives &H2007B \ &H10000 = 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        analyse_touches_clavier(KeyCode, Shift)
        KeyCode = 0

    End Sub

    Public Sub analyse_touches_clavier(ByRef KeyCode As Integer, ByRef Shift As Integer)
        debug_page.Text_Detection_KEY.Text = "Key pressed: " + CStr(KeyCode)

        ' Only F12 is acted on and modifiers are ignored; debug mode is set here and never cleared
        ' in this routine.
        If KeyCode = Keys.F12 Then

            mode_debug = True
            debug_page.Show()
        End If

    End Sub

    Public Sub reconnect()
        mode_setup = False
        ferme_port_com()
        TabControl1.Enabled = True
    End Sub

    ''' <summary>
    ''' Closes the serial port and returns to detection: the next Timer1 tick starts a new
    ''' detection pass.
    ''' </summary>
    Public Sub ferme_port_com()

        If SerialPort1.IsOpen Then SerialPort1.Close()
        detection_module_ok = False
        detection_codeur_ok = False
        Timer2.Enabled = False
        Timer1.Enabled = True
        page_init()
        Picture_connexion_encoder.Visible = False

    End Sub

    Public Sub passage_mode_setup()

        Try
            ' Acts as a toggle: a second call leaves setup mode through reconnect.
            If mode_setup = True Then
                'l'utilisateur est déjà en mode setup, il veut sortir proprement et recalculer les limites

                reconnect()

            Else 'on rentre en mode setup dans tous les autres cas

                com_valide = True

                If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HBB Or ID_encoder_byte = &HCC Then 'programme pour codeur incrémental
                    'arguments succéssifs de la requete
                    'nothing to do

                End If

                If ID_encoder_byte = &HAC Or ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Or ID_encoder_byte = &HCD Then 'programme pour codeur incrémental VPD
                    'arguments succéssifs de la requete
                    'nothing to do

                End If

                If ID_encoder_byte = &HBB Or ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then 'programme pour codeur absolu
                    'arguments succéssifs de la requete
                    'nothing to do

                End If

                ' com_valide was just set True, so only the echo reply decides here.
                If com_valide = True And envoi_trame_echo(ID_encoder_byte, &HC3) = True Then

                    'envoi de la requete

                    'la commande est acceptée et exécutée par le codeur
                    mode_setup = True

                    'affichage de la tablature correspondant au mode setup

                    Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/setup.png")
                    Picture_connexion_encoder.Refresh()

                    Label_infos.BackColor = Color.LawnGreen
                    Label_infos.Text = "Setup mode OK."

                    Timer1.Enabled = False 'arret de timer1
                    Timer2.Enabled = False 'arret de timer2

                    ' Setup mode releases the serial port and locks the controls until setup mode
                    ' is left.
                    If SerialPort1.IsOpen Then SerialPort1.Close()
                    programmation.Enabled = False
                    lecture.Enabled = False
                    TabControl1.Enabled = False
                    Button_RAZ_INC.BackColor = Color.WhiteSmoke
                    Button_RAZ_ABS.BackColor = Color.WhiteSmoke

                    'erreur de réponse après t*timeout ou de réception différente de la requete
                    'le codeur est en erreur ou déjà en mode setup

                Else

                    Label_infos.BackColor = Color.Red
                    Label_infos.Text = "Setup mode error."

                    programmation.Enabled = True
                    lecture.Enabled = True
                    TabControl1.Enabled = True

                End If

                Label_infos.Refresh()

                ' The message stays for one second with the UI blocked, then is cleared whatever
                ' the result.
                attendre(1)
                Label_infos.Text = ""
                Label_infos.BackColor = Color.White
                Label_infos.Refresh()

            End If
        Catch ex As Exception
            programmation.Enabled = True
            lecture.Enabled = True
            TabControl1.Enabled = True
            ' Setup mode accepted but its page not shown: leave it again, as a second call does.
            If mode_setup = True Then reconnect()
            MsgBox("Setup mode error.")
        End Try

    End Sub

    ''' <summary>
    ''' Digits are read from the right into slots starting at 1, so slot 1 holds the units and slot
    ''' 0 is never used. Letters are matched in uppercase only. Example: "1F" gives 15 + 1 * 16 =
    ''' 31. The result is a Byte, so the input must not exceed "FF".
    ''' </summary>
    Public Function HEX_to_DEC(ByVal hexa As String) As Byte

        Dim tab_hexa(15) As Byte  'me laisse me tromper sur la taille du tableau HEXA
        Dim stock As String
        Dim i As Integer
        Dim compteur As Integer
        Dim DEC As Byte
        DEC = 0
        compteur = 0

        For i = Len(hexa) To 1 Step -1 'on part du LSB

            compteur = compteur + 1
            stock = Mid(hexa, i, 1)

            Select Case stock
                Case "A"
                    tab_hexa(compteur) = 10
                Case "B"
                    tab_hexa(compteur) = 11
                Case "C"
                    tab_hexa(compteur) = 12
                Case "D"
                    tab_hexa(compteur) = 13
                Case "E"
                    tab_hexa(compteur) = 14
                Case "F"
                    tab_hexa(compteur) = 15
                Case Else 'chiffre de 0 à 9
                    tab_hexa(compteur) = stock

            End Select

        Next


        For i = 1 To Len(hexa)
            DEC = DEC + tab_hexa(i) * 16 ^ (i - 1)
        Next

        Return DEC

    End Function


    ''' <summary>
    ''' Reverses the bit order of a byte: bit 7 becomes bit 0 and so on. Example: &amp;HE2 (226)
    ''' gives &amp;H47 (71), and &amp;H01 gives &amp;H80. Applying it twice returns the input.
    ''' </summary>
    Public Function swap(ByVal mot As Byte) As Byte
    'cette fonction réalise la lecture au travers des bits d'un octet
    'afin de la retourner en valeur binaire symétrique
    'exemple : 11100010 devient 01000111

        Dim i, puissance_de_2 As Integer
        Dim power_2(7) As Byte

        i = mot
        puissance_de_2 = i - 2 ^ 7 'on teste 128

        If puissance_de_2 >= 0 Then
            power_2(7) = 1
            i = i - 2 ^ 7
        Else
            power_2(7) = 0
        End If

        puissance_de_2 = i - 2 ^ 6 'on teste 64

        If puissance_de_2 >= 0 Then
            power_2(6) = 1
            i = i - 2 ^ 6
        Else
            power_2(6) = 0
        End If

        puissance_de_2 = i - 2 ^ 5 'on teste 32

        If puissance_de_2 >= 0 Then
            power_2(5) = 1
            i = i - 2 ^ 5
        Else
            power_2(5) = 0
        End If

        puissance_de_2 = i - 2 ^ 4 'on teste 16

        If puissance_de_2 >= 0 Then
            power_2(4) = 1
            i = i - 2 ^ 4
        Else
            power_2(4) = 0
        End If

        puissance_de_2 = i - 2 ^ 3 'on teste 8

        If puissance_de_2 >= 0 Then
            power_2(3) = 1
            i = i - 2 ^ 3
        Else
            power_2(3) = 0
        End If

        puissance_de_2 = i - 2 ^ 2 'on teste 4

        If puissance_de_2 >= 0 Then
            power_2(2) = 1
            i = i - 2 ^ 2
        Else
            power_2(2) = 0
        End If

        puissance_de_2 = i - 2 ^ 1 'on teste 2

        If puissance_de_2 >= 0 Then
            power_2(1) = 1
            i = i - 2 ^ 1
        Else
            power_2(1) = 0
        End If

        puissance_de_2 = i - 2 ^ 0 'on teste 1

        If puissance_de_2 >= 0 Then
            power_2(0) = 1
            i = i - 2 ^ 0
        Else
            power_2(0) = 0
        End If

        swap = power_2(0) * 2 ^ 7 + power_2(1) * 2 ^ 6 + power_2(2) * 2 ^ 5 + power_2(3) * 2 ^ 4 + power_2(4) * 2 ^ 3 + power_2(5) * 2 ^ 2 + power_2(6) * 2 ^ 1 + power_2(7) * 2 ^ 0

    End Function

    ''' <summary>
    ''' Result is mot_H * 256 + mot_L, always between 0 and 65535. Example: &amp;H12 and &amp;H34
    ''' give 4660.
    ''' </summary>
    Public Function merge_16bits(ByVal mot_H As Byte, ByVal mot_L As Byte) As Integer
        'cette fonction réalise la fusion de 2 mots en un seul pour former un entier 16 bits.
        'le bits de poids fort (si positionné à l'état haut) sera pris en compte à l'état
        'haut et non modifié dans l'opération de fusion, le bit de signes sera donc portée de
        'bit (+/-) haut si la valeur (complément de 2) est haute.


        Dim i, puissance_de_2, total As Integer
        Dim power_2_LSB(7) As Byte
        Dim power_2_MSB(7) As Byte

        i = mot_L
        puissance_de_2 = i - 2 ^ 7 'on teste 128

        If puissance_de_2 >= 0 Then
            power_2_LSB(7) = 1
            i = i - 2 ^ 7
        Else
            power_2_LSB(7) = 0
        End If

        puissance_de_2 = i - 2 ^ 6 'on teste 64

        If puissance_de_2 >= 0 Then
            power_2_LSB(6) = 1
            i = i - 2 ^ 6
        Else
            power_2_LSB(6) = 0
        End If

        puissance_de_2 = i - 2 ^ 5 'on teste 32

        If puissance_de_2 >= 0 Then
            power_2_LSB(5) = 1
            i = i - 2 ^ 5
        Else
            power_2_LSB(5) = 0
        End If

        puissance_de_2 = i - 2 ^ 4 'on teste 16

        If puissance_de_2 >= 0 Then
            power_2_LSB(4) = 1
            i = i - 2 ^ 4
        Else
            power_2_LSB(4) = 0
        End If

        puissance_de_2 = i - 2 ^ 3 'on teste 8

        If puissance_de_2 >= 0 Then
            power_2_LSB(3) = 1
            i = i - 2 ^ 3
        Else
            power_2_LSB(3) = 0
        End If

        puissance_de_2 = i - 2 ^ 2 'on teste 4

        If puissance_de_2 >= 0 Then
            power_2_LSB(2) = 1
            i = i - 2 ^ 2
        Else
            power_2_LSB(2) = 0
        End If

        puissance_de_2 = i - 2 ^ 1 'on teste 2

        If puissance_de_2 >= 0 Then
            power_2_LSB(1) = 1
            i = i - 2 ^ 1
        Else
            power_2_LSB(1) = 0
        End If

        puissance_de_2 = i - 2 ^ 0 'on teste 1

        If puissance_de_2 >= 0 Then
            power_2_LSB(0) = 1
            i = i - 2 ^ 0
        Else
            power_2_LSB(0) = 0
        End If

        i = mot_H
        puissance_de_2 = i - 2 ^ 7 'on teste 128

        If puissance_de_2 >= 0 Then
            power_2_MSB(7) = 1
            i = i - 2 ^ 7
        Else
            power_2_MSB(7) = 0
        End If

        puissance_de_2 = i - 2 ^ 6 'on teste 64

        If puissance_de_2 >= 0 Then
            power_2_MSB(6) = 1
            i = i - 2 ^ 6
        Else
            power_2_MSB(6) = 0
        End If

        puissance_de_2 = i - 2 ^ 5 'on teste 32

        If puissance_de_2 >= 0 Then
            power_2_MSB(5) = 1
            i = i - 2 ^ 5
        Else
            power_2_MSB(5) = 0
        End If

        puissance_de_2 = i - 2 ^ 4 'on teste 16

        If puissance_de_2 >= 0 Then
            power_2_MSB(4) = 1
            i = i - 2 ^ 4
        Else
            power_2_MSB(4) = 0
        End If

        puissance_de_2 = i - 2 ^ 3 'on teste 8

        If puissance_de_2 >= 0 Then
            power_2_MSB(3) = 1
            i = i - 2 ^ 3
        Else
            power_2_MSB(3) = 0
        End If

        puissance_de_2 = i - 2 ^ 2 'on teste 4

        If puissance_de_2 >= 0 Then
            power_2_MSB(2) = 1
            i = i - 2 ^ 2
        Else
            power_2_MSB(2) = 0
        End If

        puissance_de_2 = i - 2 ^ 1 'on teste 2

        If puissance_de_2 >= 0 Then
            power_2_MSB(1) = 1
            i = i - 2 ^ 1
        Else
            power_2_MSB(1) = 0
        End If

        puissance_de_2 = i - 2 ^ 0 'on teste 1

        If puissance_de_2 >= 0 Then
            power_2_MSB(0) = 1
            i = i - 2 ^ 0
        Else
            power_2_MSB(0) = 0
        End If


        total = power_2_MSB(7) * 2 ^ 15 + power_2_MSB(6) * 2 ^ 14 + power_2_MSB(5) * 2 ^ 13 + power_2_MSB(4) * 2 ^ 12 + power_2_MSB(3) * 2 ^ 11 + power_2_MSB(2) * 2 ^ 10 + power_2_MSB(1) * 2 ^ 9 + power_2_MSB(0) * 2 ^ 8
        total = total + (power_2_LSB(7) * 2 ^ 7 + power_2_LSB(6) * 2 ^ 6 + power_2_LSB(5) * 2 ^ 5 + power_2_LSB(4) * 2 ^ 4 + power_2_LSB(3) * 2 ^ 3 + power_2_LSB(2) * 2 ^ 2 + power_2_LSB(1) * 2 ^ 1 + power_2_LSB(0) * 2 ^ 0)

        Return total

    End Function


    ''' <summary>
    ''' Writes the interpolation factor and output settings chosen on the form, then sends the save
    ''' frames. com_valide starts True and is ANDed with each counted reply, so one failed write
    ''' leaves it False. The two save frames at the end are not counted.
    ''' </summary>
    Public Sub save_codeur_incremental_programmable_IC_TW28()

        Dim VP4 As Byte
        Dim VP2 As Byte
        Dim VP1 As Byte
        Dim VP0_1 As Byte
        Dim VP0_0 As Byte
        Dim VP_SST As Byte



        com_valide = True

        ' If neither Z option is checked, no frame is sent for the Z channel.
        If RadioButton5_0.Checked = True Then  'on detecte pas le signal Z (non utilisé)

            VP0_1 = &HFF 'non utilisé
            'sauvegarde
            com_valide = com_valide And envoi_trame_echo(ID_encoder_byte, &HF0)

        End If

        If RadioButton5_1.Checked = True Then  'analyse de la voie Z codeur

            VP0_1 = &H45 'non utilisé
            'analyse
            com_valide = com_valide And envoi_trame_echo(ID_encoder_byte, &HF1)

        End If

        '"détection" codeur incremental
        envoi_trame_IC_TW28(&HF8, &H0, &HB, &H1)
        ' Must run before the writes below, which send the LSB and MSB fields it fills.
        MSB_LSB_16BITS(ComboBox1.SelectedItem)
        envoi_trame_IC_TW28(&HF8, &H1, &H1, LSB)
        ' Each register write is sent twice; the first reply is ignored and only the second counts
        ' toward com_valide.
        com_valide = com_valide And envoi_trame_IC_TW28(&HF8, &H1, &H1, LSB)
        envoi_trame_IC_TW28(&HF8, &H1, &H2, MSB)
        com_valide = com_valide And envoi_trame_IC_TW28(&HF8, &H1, &H2, MSB)


        'Vrefs à l'enregistrement
        If RadioButton2_0.Checked = True Then  'cas 10-bits

            VP0_0 = 0
            If RadioButton1_0.Checked = True Then  'cas RS422

                VP4 = 0
                VP2 = 0
                VP1 = 0
            End If
            If RadioButton1_1.Checked = True Then  'cas numérique

                VP4 = 1
                VP2 = 0
                VP1 = 0
            End If
        End If

        If RadioButton2_1.Checked = True Then  'cas 11-bits

            VP0_0 = 1
            If RadioButton1_0.Checked = True Then  'cas RS422

                VP4 = 1
                VP2 = 1
                VP1 = 0
            End If
            If RadioButton1_1.Checked = True Then  'cas numérique

                VP4 = 1
                VP2 = 0
                VP1 = 0
            End If
        End If

        If RadioButton2_2.Checked = True Then

            VP0_0 = 1
            If RadioButton1_0.Checked = True Then  'cas RS422

                VP4 = 0
                VP2 = 0
                VP1 = 0
            End If
            If RadioButton1_1.Checked = True Then  'cas numérique

                VP4 = 0
                VP2 = 0
                VP1 = 1
            End If
        End If

        If RadioButton2_3.Checked = True Then

            VP0_0 = 3
            If RadioButton1_0.Checked = True Then  'cas RS422

                VP4 = 1
                VP2 = 1
                VP1 = 0
            End If
            If RadioButton1_1.Checked = True Then  'cas numérique

                VP4 = 1
                VP2 = 1
                VP1 = 1
            End If
        End If

        If RadioButton2_4.Checked = True Then

            VP0_0 = 0
            If RadioButton1_0.Checked = True Then

                VP4 = 0
                VP2 = 1
                VP1 = 1
            End If
            If RadioButton1_1.Checked = True Then

                VP4 = 1
                VP2 = 1
                VP1 = 1
            End If
        End If

        If RadioButton2_5.Checked = True Then

            VP0_0 = 1
            If RadioButton1_0.Checked = True Then

                VP4 = 0
                VP2 = 1
                VP1 = 1
            End If
            If RadioButton1_1.Checked = True Then

                VP4 = 0
                VP2 = 1
                VP1 = 0
            End If
        End If

        'scrutation des valeurs de referencement

        'enregistrement
        envoi_trame_IC_TW28(&HF8, &H1, &H8, VP0_0)
        com_valide = com_valide And envoi_trame_IC_TW28(&HF8, &H1, &H8, VP0_0)

        ' Packs the three flags over a base of &H40: VP4 is bit 3, VP2 bit 1, VP1 bit 0. Example:
        ' VP4 = 1, VP2 = 1, VP1 = 0 gives &H40 + 8 + 2 = &H4A.
        VP_SST = (&H40 + VP4 * &H2 ^ 3 + VP2 * &H2 ^ 1 + VP1 * &H2 ^ 0)
        envoi_trame_IC_TW28(&HF8, &H1, &H9, VP_SST)

        com_valide = com_valide And envoi_trame_IC_TW28(&HF8, &H1, &H9, VP_SST)

        'SAVE en EEPROM
        envoi_trame_IC_TW28(&HF8, &H40, &H0, &H12)
        envoi_trame_IC_TW28(&HF8, &H40, &H0, &H11)

    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Label4.Text = encoder_disk.ToString + " x"
        ' Shows the resulting count: disk resolution times the chosen factor. Example: 1024 lines
        ' with factor 4 shows 4096. Before the disk has been read encoder_disk is 0, so this shows
        ' 0.
        Text1.Text = encoder_disk * CLng(ComboBox1.SelectedItem)
        Text1.Refresh()
        interpolation = ComboBox1.SelectedItem

    End Sub

    ''' <summary>
    ''' Fills the class fields LSB and MSB instead of returning a value, so callers read them right
    ''' after this call. A mot above 16383 passes every test and gives &amp;HFF in both; a negative
    ''' mot gives 0 in both.
    ''' </summary>
    Public Sub MSB_LSB_16BITS(ByVal mot As Long)

        Dim power_2(15) As Byte
        Dim puissance_de_2 As Long
        Dim i As Long

        ' The value written is four times mot, split into two bytes by greedy bit tests. Example:
        ' mot = 1000 gives 4000 = &H0FA0, so MSB = &H0F (15) and LSB = &HA0 (160).
        i = 2 * 2 * mot  'register 16 bits
        puissance_de_2 = i - 2 ^ 15 'on teste 32768
        If puissance_de_2 >= 0 Then
            power_2(15) = 1
            i = i - 2 ^ 15
        Else
            power_2(15) = 0
        End If

        puissance_de_2 = i - 2 ^ 14 'on teste 16384
        If puissance_de_2 >= 0 Then
            power_2(14) = 1
            i = i - 2 ^ 14
        Else
            power_2(14) = 0
        End If

        puissance_de_2 = i - 2 ^ 13 'on teste 8192
        If puissance_de_2 >= 0 Then
            power_2(13) = 1
            i = i - 2 ^ 13
        Else
            power_2(13) = 0
        End If

        puissance_de_2 = i - 2 ^ 12 'on teste 4096
        If puissance_de_2 >= 0 Then
            power_2(12) = 1
            i = i - 2 ^ 12
        Else
            power_2(12) = 0
        End If

        puissance_de_2 = i - 2 ^ 11 'on teste 2048
        If puissance_de_2 >= 0 Then
            power_2(11) = 1
            i = i - 2 ^ 11
        Else
            power_2(11) = 0
        End If

        puissance_de_2 = i - 2 ^ 10 'on teste 1024
        If puissance_de_2 >= 0 Then
            power_2(10) = 1
            i = i - 2 ^ 10
        Else
            power_2(10) = 0
        End If

        puissance_de_2 = i - 2 ^ 9 'on teste 512
        If puissance_de_2 >= 0 Then
            power_2(9) = 1
            i = i - 2 ^ 9
        Else
            power_2(9) = 0
        End If

        puissance_de_2 = i - 2 ^ 8 'on teste 256
        If puissance_de_2 >= 0 Then
            power_2(8) = 1
            i = i - 2 ^ 8
        Else
            power_2(8) = 0
        End If

        puissance_de_2 = i - 2 ^ 7 'on teste 128
        If puissance_de_2 >= 0 Then
            power_2(7) = 1
            i = i - 2 ^ 7
        Else
            power_2(7) = 0
        End If

        puissance_de_2 = i - 2 ^ 6 'on teste 64
        If puissance_de_2 >= 0 Then
            power_2(6) = 1
            i = i - 2 ^ 6
        Else
            power_2(6) = 0
        End If

        puissance_de_2 = i - 2 ^ 5 'on teste 32
        If puissance_de_2 >= 0 Then
            power_2(5) = 1
            i = i - 2 ^ 5
        Else
            power_2(5) = 0
        End If

        puissance_de_2 = i - 2 ^ 4 'on teste 16
        If puissance_de_2 >= 0 Then
            power_2(4) = 1
            i = i - 2 ^ 4
        Else
            power_2(4) = 0
        End If

        puissance_de_2 = i - 2 ^ 3 'on teste 8
        If puissance_de_2 >= 0 Then
            power_2(3) = 1
            i = i - 2 ^ 3
        Else
            power_2(3) = 0
        End If

        puissance_de_2 = i - 2 ^ 2 'on teste 4
        If puissance_de_2 >= 0 Then
            power_2(2) = 1
            i = i - 2 ^ 2
        Else
            power_2(2) = 0
        End If

        puissance_de_2 = i - 2 ^ 1 'on teste 2
        If puissance_de_2 >= 0 Then
            power_2(1) = 1
            i = i - 2 ^ 1
        Else
            power_2(1) = 0
        End If

        puissance_de_2 = i - 2 ^ 0 'on teste 1
        If puissance_de_2 >= 0 Then
            power_2(0) = 1
            i = i - 2 ^ 0
        Else
            power_2(0) = 0
        End If


        LSB = power_2(7) * 2 ^ 7 + power_2(6) * 2 ^ 6 + power_2(5) * 2 ^ 5 + power_2(4) * 2 ^ 4 + power_2(3) * 2 ^ 3 + power_2(2) * 2 ^ 2 + power_2(1) * 2 ^ 1 + power_2(0) * 2 ^ 0
        MSB = power_2(15) * 2 ^ 7 + power_2(14) * 2 ^ 6 + power_2(13) * 2 ^ 5 + power_2(12) * 2 ^ 4 + power_2(11) * 2 ^ 3 + power_2(10) * 2 ^ 2 + power_2(9) * 2 ^ 1 + power_2(8) * 2 ^ 0


    End Sub

    ''' <summary>
    ''' Sends one 6-byte frame and reads a 5-byte reply. Returns True only when the reply echoes the
    ''' frame as checked below; val_lue and error_lecture are side results left for the caller.
    ''' </summary>
    Public Function envoi_trame_IC_TW28(ByVal mot_0 As Byte, ByVal mot_1 As Byte, ByVal mot_2 As Byte, ByVal mot_3 As Byte) As Boolean

        Dim mot_recu(4) As Byte
        Dim trame_a_envoyer(5) As Byte
        Dim commande_effectuee As Boolean

        commande_effectuee = False  'si la commande est effectuée (échec ou succes) alors => vrai
        val_lue = 0  'valeur renvoyée par le codeur à partir d'une lecture
        error_lecture = True  'décrit une erreur de lecture : octet non reçu dans le temps imparti lors de la requete avec lecture

        trame_a_envoyer(0) = ID_encoder_byte
        trame_a_envoyer(1) = &HB5 'code commande
        ' Every payload byte goes out bit-reversed by swap; the ID and the &HB5 command code go
        ' out as they are.
        trame_a_envoyer(2) = swap(mot_0)  'commande incr VPD
        trame_a_envoyer(3) = swap(mot_1)  'commande incr VPD
        trame_a_envoyer(4) = swap(mot_2)  'commande incr VPD
        trame_a_envoyer(5) = swap(mot_3)  'commande incr VPD
        ' The log shows the frame as sent, after swap, in decimal.
        debug_page.emission.AppendText(trame_a_envoyer(0) & vbCrLf & trame_a_envoyer(1) & vbCrLf & trame_a_envoyer(2) & vbCrLf & trame_a_envoyer(3) & vbCrLf & trame_a_envoyer(4) & vbCrLf & trame_a_envoyer(5) & vbCrLf)
        debug_page.emission.AppendText(vbCrLf)
        debug_page.emission.Refresh()

        Try
            ' With the port closed nothing is written or read; mot_recu stays all zero, the check
            ' fails and the call returns False with val_lue at 0.
            If SerialPort1.IsOpen Then SerialPort1.Write(trame_a_envoyer, 0, 6)  'envoi de la trame de 6 octets
            attendre(write_time)

            If SerialPort1.IsOpen Then SerialPort1.ReadTimeout = 200 'attente de moins de 200ms avant de lever un timeout pour chaque morceau de la réponse du codeur
            Dim nb_lus As Integer = 0  'la réponse peut arriver en plusieurs morceaux : lecture bloquante jusqu'aux 5 octets, ou jusqu'à ce que le port ne rende plus rien
            Dim morceau As Integer = 1
            While SerialPort1.IsOpen And morceau > 0 And nb_lus < 5
                morceau = SerialPort1.Read(mot_recu, nb_lus, 5 - nb_lus)
                nb_lus += morceau
            End While

            ' Only the first two reply bytes are checked: the command code echoed back, then the
            ' last payload byte still in its reversed form.
            If mot_recu(0) = trame_a_envoyer(1) And mot_recu(1) = trame_a_envoyer(5) Then  'pas d'erreur de lecture : la trame recue est identique à la trame envoyée

                commande_effectuee = True

            End If

            ' swap is its own inverse, so this puts the reply byte back in normal bit order.
            ' val_lue is set even when the check above failed.
            val_lue = swap(mot_recu(1))
            error_lecture = False

            debug_page.reception.AppendText(mot_recu(0) & vbCrLf & mot_recu(1) & vbCrLf & mot_recu(2) & vbCrLf & mot_recu(3) & vbCrLf & mot_recu(4) & vbCrLf)
            debug_page.reception.AppendText(vbCrLf)
            debug_page.reception.Refresh()

        Catch ex As TimeoutException
            If mode_debug = True Then
                Label_infos.BackColor = Color.Red
                Label_infos.Text = "Error with feedback encoder link... "
                Label_infos.Refresh()
                attendre(1)
                Label_infos.BackColor = Color.White
                Label_infos.Text = ""
                Label_infos.Refresh()
            End If
        End Try

        Return commande_effectuee

    End Function

    ''' <summary>
    ''' Sends one 6-byte frame, its payload bytes already reversed by swap, and unless
    ''' attendre_reponse is False reads the 5-byte reply, whole even if it comes in pieces, into
    ''' mot_recu, as envoi_trame_IC_TW28 does: same debug log, wait and timeout. val_lue gets the
    ''' reply's second byte back in normal bit order and error_lecture is False once a reply came,
    ''' which is what the result tells. With the port closed nothing is written or read.
    ''' </summary>
    Private Function envoi_trame(ByVal trame_a_envoyer() As Byte, ByVal mot_recu() As Byte, Optional ByVal attendre_reponse As Boolean = True) As Boolean

        val_lue = 0
        error_lecture = True

        For Each octet As Byte In trame_a_envoyer
            debug_page.emission.AppendText(octet & vbCrLf)
        Next
        debug_page.emission.AppendText(vbCrLf)
        debug_page.emission.Refresh()

        Try
            If SerialPort1.IsOpen Then SerialPort1.Write(trame_a_envoyer, 0, 6)
            attendre(write_time)

            If attendre_reponse And SerialPort1.IsOpen Then
                SerialPort1.ReadTimeout = 200
                Dim nb_lus As Integer = 0
                Dim morceau As Integer = 1
                While morceau > 0 And nb_lus < 5
                    morceau = SerialPort1.Read(mot_recu, nb_lus, 5 - nb_lus)
                    nb_lus += morceau
                End While

                val_lue = swap(mot_recu(1))
                error_lecture = False

                For Each octet As Byte In mot_recu
                    debug_page.reception.AppendText(octet & vbCrLf)
                Next
                debug_page.reception.AppendText(vbCrLf)
                debug_page.reception.Refresh()
            End If

        Catch ex As TimeoutException
            If mode_debug = True Then
                Label_infos.BackColor = Color.Red
                Label_infos.Text = "Error with feedback encoder link... "
                Label_infos.Refresh()
                attendre(1)
                Label_infos.BackColor = Color.White
                Label_infos.Text = ""
                Label_infos.Refresh()
            End If
        End Try

        Return Not error_lecture

    End Function

    ''' <summary>
    ''' Sent once before the detection probes, while no ID is known yet (ID_encoder_byte is 0), so no
    ''' encoder answers it.
    ''' </summary>
    Public Sub envoi_trame_init(ByVal mot_0 As Byte, ByVal mot_1 As Byte, ByVal mot_2 As Byte)

        envoi_trame({ID_encoder_byte, mot_0, swap(mot_1), swap(mot_2), 0, 0}, Nothing, False)

    End Sub

    ''' <summary>
    ''' Sends one command to the encoder of that ID. True only when that encoder answers: the reply
    ''' echoes the command and gives back the ID.
    ''' </summary>
    Public Function envoi_trame_echo(ByVal ID As Byte, ByVal commande As Byte) As Boolean

        Dim mot_recu(4) As Byte
        Return envoi_trame({ID, commande, 0, 0, 0, 0}, mot_recu) And mot_recu(0) = commande And val_lue = ID

    End Function

    ''' <summary>
    ''' Reads one byte of the interface's micro-controller (&amp;HF2: the output, &amp;HFF TTL or
    ''' &amp;H45 HTL) into val_lue.
    ''' </summary>
    Public Function envoi_trame_read_micropic(ByVal ID As Byte, ByVal commande As Byte) As Boolean

        Dim mot_recu(4) As Byte
        Return envoi_trame({ID, commande, 0, 0, 0, 0}, mot_recu) And mot_recu(0) = commande

    End Function

    ''' <summary>
    ''' Reads one register of the connected encoder into val_lue (command code &amp;H52). True when
    ''' the reply is good and val_lue is attendu.
    ''' </summary>
    Public Function envoi_trame_read(ByVal registre As Byte, ByVal attendu As Byte) As Boolean

        Dim mot_recu(4) As Byte
        Return envoi_trame({ID_encoder_byte, &H52, swap(registre), 0, 0, 0}, mot_recu) And mot_recu(0) = &H52 And val_lue = attendu

    End Function

    ''' <summary>
    ''' Writes one register of the connected encoder (command code &amp;H57). True when the encoder
    ''' acknowledges it by echoing the value.
    ''' </summary>
    Public Function envoi_trame_write(ByVal registre As Byte, ByVal valeur As Byte) As Boolean

        Dim mot_recu(4) As Byte
        Return envoi_trame({ID_encoder_byte, &H57, swap(registre), swap(valeur), 0, 0}, mot_recu) And mot_recu(0) = &H57 And val_lue = valeur

    End Function

    ''' <summary>
    ''' Reads the disk resolution code and maps it to encoder_disk, which the interpolation list
    ''' then multiplies.
    ''' </summary>
    Private Sub read_encoder_disk_EEPROM_TW28()

        'lecture disque optique en EEPROM
        envoi_trame_IC_TW28(&HF8, &H0, &HB, &H1)
        envoi_trame_IC_TW28(&HF8, &H6, &H1, &H3C) 'Hex 3C=60 (60+1)*2^11=125000*4=500000/nb_interpol défini strap

        envoi_trame_IC_TW28(&HF8, &H40, &H0, &H13)


        ' The code is taken from the reply to the second of these two frames; val_lue only holds
        ' the last call's result.
        envoi_trame_IC_TW28(&HE0, &H6, &H2, &H0)
        envoi_trame_IC_TW28(&HE0, &H6, &H2, &H0)

        ' encoder_disk stays 0 for any unlisted code, including the 0 left by a timeout or a
        ' closed port.
        encoder_disk = 0
        Select Case val_lue
            Case &H1
                encoder_disk = 1000
            Case &H2
                encoder_disk = 1024
            Case &H3
                encoder_disk = 2500
            Case &H4
                encoder_disk = 2048
            Case &H5
                encoder_disk = 500
            Case &H6
                encoder_disk = 1800
            Case &H7
                encoder_disk = 360
            Case &H8
                encoder_disk = 512
            Case &H9
                encoder_disk = 600
            Case &HA
                encoder_disk = 250
            Case &HB
                encoder_disk = 256
            Case &HC
                encoder_disk = 1270
            Case Else
                MsgBox("Communication error ! Please click on " & Chr(34) & "Read Encoder" & Chr(34) & " again.")
        End Select

        envoi_trame_IC_TW28(&HE0, &H6, &H3, &H0)
        envoi_trame_IC_TW28(&HE0, &H6, &H3, &H0)


    End Sub

End Class
