' Manages the main window of an encoder setup tool: it finds a USB serial module through WMI,
' opens its port, probes the encoder's family, shows the controls for that family, and moves
' settings between the form and a line-based text file. detecter_port_com calls detection_module
' and then detection_codeur, which leave module_port, ID_encoder_byte, codeur_type,
' detection_codeur_ok and com_valide for the rest of the form. ID_encoder_byte decides which
' groups the init_codeur_* layouts show, which lines the file holds, and which save routine
' programmation_Click calls. Loading and saving a file are refused until detection_codeur_ok is
' True, and TextBox1 holds the file text in both directions.
Imports System.Management 'Ajouter une Reference> .NET> System.Management
Imports System.IO 'Pour lire et écrire des fichiers
Imports System.Drawing


Partial Friend Class principal

    Public WithEvents Picture7 As System.Windows.Forms.PictureBox
    Public WithEvents Picture6 As System.Windows.Forms.PictureBox
    Public WithEvents Text2 As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Keeps the About and Help windows next to the right edge of this form, at the same Top, each
    ''' time it moves. Any exception from these accesses is ignored, so moving the main window never
    ''' fails because of them.
    ''' </summary>
    Public Sub form_move(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Move

        ' Gap in pixels. For example, with Left 100 and width 600, the helper windows land at Left
        ' 705.
        Dim ecart As Integer = 5

        Try
            My.Forms.frmAbout.Top = Me.Top
            My.Forms.frmAbout.Left = Me.Left + Size.Width + ecart
            My.Forms.frmAbout.Select()
            My.Forms.FrmHelp.Top = Me.Top
            My.Forms.FrmHelp.Left = Me.Left + Size.Width + ecart
            My.Forms.FrmHelp.Select()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Hides every window, places the helper windows around the main form, resets the page, shows
    ''' the form, and then starts the timers and threads. The form is shown before
    ''' initialisation_threads runs.
    ''' </summary>
    Public Sub principal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        My.Forms.debug_page.Hide()
        My.Forms.frmAbout.Hide()
        My.Forms.FrmHelp.Hide()
        Me.Hide()

        StartPosition = FormStartPosition.Manual
        ' The / operator gives a Double, which is rounded to the Integer property. For example, a
        ' 1920-wide working area and an 800-wide form give Left 560, and a 1040-high area gives
        ' Top 104.
        Me.Left = (My.Computer.Screen.WorkingArea.Width - Me.Width) / 2
        Me.Top = My.Computer.Screen.WorkingArea.Height / 10

        My.Forms.debug_page.StartPosition = FormStartPosition.Manual
        ' The debug window is docked to the left edge with the same height, and the About and Help
        ' windows are docked to the right edge.
        My.Forms.debug_page.Left = Me.Left - My.Forms.debug_page.Width
        My.Forms.debug_page.Top = Me.Top
        My.Forms.debug_page.Height = Me.Height

        My.Forms.frmAbout.StartPosition = FormStartPosition.Manual
        My.Forms.frmAbout.Left = Me.Left + Me.Width
        My.Forms.frmAbout.Top = Me.Top

        My.Forms.FrmHelp.StartPosition = FormStartPosition.Manual
        My.Forms.FrmHelp.Left = Me.Left + Me.Width
        My.Forms.FrmHelp.Top = Me.Top
        My.Forms.FrmHelp.Height = Me.Height

        Label_infos.BackColor = Color.White
        programmation.BackColor = Color.WhiteSmoke
        ' The programming and reading buttons stay disabled until detecter_port_com finds an
        ' encoder and enables them.
        programmation.Enabled = False
        lecture.BackColor = Color.WhiteSmoke
        lecture.Enabled = False
        Button_led.Visible = False

        page_init()

        ' Chr(13) & Chr(10) splits each caption over two lines.
        Button_RAZ_INC.Text = "SET Z" & Chr(13) & Chr(10) & "location"
        Button_RAZ_ABS.Text = "RESET" & Chr(13) & Chr(10) & "Code"

        Me.Show()
        Me.Refresh()
        WindowState = FormWindowState.Normal

        Picture_connexion_encoder.Visible = False

        timer1_fired = False
        Timer1.Enabled = True
        timer2_fired = False
        Timer2.Enabled = False

        initialisation_threads()

    End Sub


    Public Sub menu_1_sub_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu_1_sub_0.Click

        OpenFileDialog1.Filter = "DRAMEREX Files (*.dramerex*)|*.dramerex"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' A file is read only after an encoder has been detected. Without one, the file is not
            ' opened and only the message appears.
            If detection_codeur_ok Then
                ' The whole file goes into TextBox1, and lecture_fichier_parametres reads its
                ' first eleven lines from there.
                TextBox1.Text = File.ReadAllText(OpenFileDialog1.FileName)
                lecture_fichier_parametres()
            Else
                MsgBox("Please connect an appropriate DRAMEREX Encoder before loading a file.")
            End If
        End If

    End Sub


    Public Sub menu_1_sub_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu_1_sub_1.Click

        SaveFileDialog1.Filter = "DRAMEREX Files (*.dramerex*)|*.dramerex"
        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            If detection_codeur_ok Then
                ' TextBox1 serves as the buffer built by save_fichier_parametres, written only when
                ' it was built whole. False overwrites any existing file instead of appending.
                If save_fichier_parametres() Then My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, TextBox1.Text, False)
            Else
                MsgBox("Please connect an appropriate DRAMEREX Encoder before saving a file.")
            End If
        End If

    End Sub


    ''' <summary>
    ''' End stops the process at once, without raising further form events.
    ''' </summary>
    Public Sub menu_1_sub_2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu_1_sub_2.Click
        End
    End Sub


    ''' <summary>
    ''' Help opens docked to the right edge each time, even if the user moved it.
    ''' </summary>
    Public Sub menu_2_sub_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu_2_sub_0.Click

        My.Forms.FrmHelp.StartPosition = FormStartPosition.Manual
        My.Forms.FrmHelp.Left = Me.Left + Me.Width
        My.Forms.FrmHelp.Top = Me.Top
        My.Forms.FrmHelp.Show()

    End Sub


    Public Sub menu_2_sub_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menu_2_sub_1.Click

        My.Forms.frmAbout.StartPosition = FormStartPosition.Manual
        My.Forms.frmAbout.Left = Me.Left + Me.Width
        My.Forms.frmAbout.Top = Me.Top
        My.Forms.frmAbout.Show()

    End Sub


    ''' <summary>
    ''' Closing the main window ends the whole process, including the hidden helper windows.
    ''' </summary>
    Private Sub principal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        End
    End Sub


    ''' <summary>
    ''' Returns the page to its no-encoder state: it hides all the groups, shows placeholder values,
    ''' unchecks every option and clears both tab titles. The init_codeur_* routines then reveal the
    ''' parts each family needs.
    ''' </summary>
    Public Sub page_init()

        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False

        Text1.Text = "-----"
        Text2.Text = "--"
        Text3.Text = "-----"

        PictureBox0.Visible = True
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False
        Picture6.Visible = False
        Picture7.Visible = False

        RadioButton2_0.Visible = True
        RadioButton2_1.Visible = True
        RadioButton2_2.Visible = True
        RadioButton2_3.Visible = True
        RadioButton2_4.Visible = True
        RadioButton2_5.Visible = True

        ' After this reset, a group with no checked option writes no line when saved, which shifts
        ' every later line of the file.
        RadioButton1_0.Checked = False
        RadioButton1_1.Checked = False
        RadioButton2_0.Checked = False
        RadioButton2_1.Checked = False
        RadioButton2_2.Checked = False
        RadioButton2_3.Checked = False
        RadioButton2_4.Checked = False
        RadioButton2_5.Checked = False
        RadioButton3_0.Checked = False
        RadioButton3_1.Checked = False
        RadioButton4_0.Checked = False
        RadioButton4_1.Checked = False
        RadioButton5_0.Checked = False
        RadioButton5_1.Checked = False

        TabControl1.TabPages(0).Text = ""
        TabControl1.TabPages(1).Text = ""

        EUROPE = False

        Button_RAZ_INC.Enabled = True
        Button_RAZ_ABS.Enabled = True
        Button_RAZ_INC.BackColor = Color.WhiteSmoke
        Button_RAZ_ABS.BackColor = Color.WhiteSmoke

        ComboBox1.Visible = False
        Label4.Text = ""

        Me.Refresh()

    End Sub


    ''' <summary>
    ''' The button turns grey and is repainted before reconnect runs. The handler blocks the UI
    ''' thread, so without Refresh the colour change would never be painted.
    ''' </summary>
    Private Sub lecture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lecture.Click

        lecture.BackColor = Color.Gray
        lecture.Refresh()
        reconnect
        lecture.BackColor = Color.WhiteSmoke
        lecture.Refresh()

    End Sub


    ''' <summary>
    ''' Writes the form's settings with the save routine of the connected encoder's family, then
    ''' shows for one second the outcome that routine leaves in com_valide.
    ''' </summary>
    Private Sub programmation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles programmation.Click

        programmation.BackColor = Color.Gray
        programmation.Refresh()

        Try
            ' The ID groups map to three save routines. An ID in none of them calls nothing, and
            ' the message then depends on com_valide as it already stood.
            If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Or ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Then
                save_codeur_incremental_programmable_IC_MU()
            End If
            If ID_encoder_byte = &HBB Or ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
                save_codeur_absolu_SSI_programmable_IC_MU()
            End If
            If ID_encoder_byte = &HDD Then
                save_codeur_incremental_programmable_IC_TW28()
            End If
        Catch ex As Exception
            ' A field that is not a number stops the save routine part way.
            com_valide = False
        End Try

        If com_valide = True Then
            Label_infos.BackColor = Color.LawnGreen
            Label_infos.Text = "Encoder programming complete"
        Else
            Label_infos.BackColor = Color.Red
            Label_infos.Text = "Problem when programming Encoder"
        End If
        Label_infos.Refresh()
        attendre(1)
        Label_infos.BackColor = Color.White
        Label_infos.Text = ""
        Label_infos.Refresh()

        programmation.BackColor = Color.WhiteSmoke
        programmation.Refresh()

    End Sub


    Sub lecture_fichier_parametres()

        ' Eleven slots, indices 0 to 10. Lines past the eleventh are ignored, and missing lines
        ' stay Nothing, so they match no option.
        Dim line_file(10) As String

        ' Math.Min keeps a file longer than eleven lines from overrunning the array.
        For i As Integer = 0 To Math.Min(TextBox1.Lines.Length(), line_file.Length) - 1
            line_file(i) = TextBox1.Lines(i)
        Next

        Try
            If line_file(0) = &HAA Or line_file(0) = &HAB Or line_file(0) = &HAC Or line_file(0) = &HDD Or line_file(0) = &HCC Or line_file(0) = &HCD Or line_file(0) = &HBD Then

                Text1.Text = line_file(1)

                ' Options are only ever checked here, never cleared. A value that matches no
                ' option leaves the option that was checked before.
                If line_file(2) = "90°" Then
                    RadioButton2_0.Checked = True
                End If

                If line_file(2) = "180°A" Then
                    RadioButton2_1.Checked = True
                End If

                If line_file(2) = "180°B" Then
                    RadioButton2_2.Checked = True
                End If

                If line_file(2) = "360°" Then
                    RadioButton2_3.Checked = True
                End If
                If line_file(2) = "90°US" Then
                    RadioButton2_4.Checked = True
                End If

                If line_file(2) = "180°US" Then
                    RadioButton2_5.Checked = True
                End If


                If line_file(0) = &HAA Or line_file(0) = &HAB Or line_file(0) = &HAC Or line_file(0) = &HDD Or line_file(0) = &HCC Or line_file(0) = &HCD Then
                    If line_file(3) = "B before A" Then
                        RadioButton1_0.Checked = True
                    End If
                    If line_file(3) = "A before B" Then
                        RadioButton1_1.Checked = True
                    End If
                End If

                If line_file(0) = &HCC Or line_file(0) = &HCD Then
                    Text2.Text = line_file(4)
                End If

                If line_file(0) = &HDD Then
                    ComboBox1.SelectedItem = line_file(4)
                End If

                If line_file(0) = &HAB Or line_file(0) = &HAC Or line_file(0) = &HDD Then
                    Dim ligne_sortie As Integer = 5
                    If line_file(0) = &HAB Or line_file(0) = &HAC Then
                        ligne_sortie = 4
                    End If
                    If line_file(ligne_sortie) = "TTL" Then
                        RadioButton5_0.Checked = True
                    End If
                    If line_file(ligne_sortie) = "HTL" Then
                        RadioButton5_1.Checked = True
                    End If
                End If



            End If

            If line_file(0) = &HBB Or line_file(0) = &HBC Then
                If line_file(1) = "GRAY" Then
                    RadioButton3_0.Checked = True
                End If
                If line_file(1) = "BINAIRE" Then
                    RadioButton3_1.Checked = True
                End If
                Text3.Text = line_file(2)
                If line_file(3) = "NORMAL" Then
                    RadioButton4_0.Checked = True
                End If
                If line_file(3) = "INVERTED" Then
                    RadioButton4_1.Checked = True
                End If
            End If

            If line_file(0) = &HBD Then
                If line_file(3) = "GRAY" Then
                    RadioButton3_0.Checked = True
                End If
                If line_file(3) = "BINAIRE" Then
                    RadioButton3_1.Checked = True
                End If
                Text3.Text = line_file(4)
                If line_file(5) = "NORMAL" Then
                    RadioButton4_0.Checked = True
                End If
                If line_file(5) = "INVERTED" Then
                    RadioButton4_1.Checked = True
                End If
            End If

            ' A numeric ID outside every known family changes no control and only shows this
            ' message.
            If line_file(0) <> &HAA And line_file(0) <> &HAB And line_file(0) <> &HAC And line_file(0) <> &HCC And line_file(0) <> &HCD And line_file(0) <> &HBB And line_file(0) <> &HBC And line_file(0) <> &HBD And line_file(0) <> &HDD Then
                MsgBox("The file contain is not correct.")
            End If

            Me.Refresh()

        Catch ex As Exception
            Label_infos.BackColor = Color.Red
            Label_infos.Text = "Problem when reading File Encoder Parameters"
            Label_infos.Refresh()
            attendre(1)
        End Try

        Label_infos.BackColor = Color.White
        Label_infos.Text = ""
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Builds the file text in TextBox1 in the same line order that lecture_fichier_parametres
    ''' expects. It returns True only when every append succeeds. After an exception, the function's
    ''' default of False is returned and the caller writes nothing.
    ''' </summary>
    Function save_fichier_parametres() As Boolean

        ' Concatenating the Byte with & writes it in decimal. For example, &HAA becomes "170",
        ' which the reader compares back against the same hex literals.
        TextBox1.Text = ID_encoder_byte & Chr(13) & Chr(10)

        Try

            If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Or ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Or ID_encoder_byte = &HDD Or ID_encoder_byte = &HBD Then

                TextBox1.AppendText(Text1.Text & Chr(13) & Chr(10))

                ' At most one line is written per option group. If no option is checked, the line
                ' is skipped and every later field moves up one line, so the reader takes them
                ' from the wrong indexes.
                If RadioButton2_0.Checked = True Then
                    TextBox1.AppendText("90°" & Chr(13) & Chr(10))
                End If
                If RadioButton2_1.Checked = True Then
                    TextBox1.AppendText("180°A" & Chr(13) & Chr(10))
                End If
                If RadioButton2_2.Checked = True Then
                    TextBox1.AppendText("180°B" & Chr(13) & Chr(10))
                End If
                If RadioButton2_3.Checked = True Then
                    TextBox1.AppendText("360°" & Chr(13) & Chr(10))
                End If
                If RadioButton2_4.Checked = True Then
                    TextBox1.AppendText("90°US" & Chr(13) & Chr(10))
                End If
                If RadioButton2_5.Checked = True Then
                    TextBox1.AppendText("180°US" & Chr(13) & Chr(10))
                End If

                ' BD is left out here, so its third line is the code type from the absolute block
                ' below.
                If ID_encoder_byte = &HAA Or ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Or ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Or ID_encoder_byte = &HDD Then
                    If RadioButton1_0.Checked = True Then
                        TextBox1.AppendText("B before A" & Chr(13) & Chr(10))
                    End If
                    If RadioButton1_1.Checked = True Then
                        TextBox1.AppendText("A before B" & Chr(13) & Chr(10))
                    End If
                End If

                If ID_encoder_byte = &HCC Or ID_encoder_byte = &HCD Then
                    TextBox1.AppendText(Text2.Text & Chr(13) & Chr(10))
                End If

                If ID_encoder_byte = &HDD Then
                    ' With no item selected, SelectedItem is Nothing and this line throws. The
                    ' Catch below then shows the save error and the result is False, so that no
                    ' file is written.
                    TextBox1.AppendText(ComboBox1.SelectedItem.tostring & Chr(13) & Chr(10))
                End If

                If ID_encoder_byte = &HAB Or ID_encoder_byte = &HAC Or ID_encoder_byte = &HDD Then
                    If RadioButton5_0.Checked = True Then
                        TextBox1.AppendText("TTL" & Chr(13) & Chr(10))
                    End If
                    If RadioButton5_1.Checked = True Then
                        TextBox1.AppendText("HTL" & Chr(13) & Chr(10))
                    End If
                End If
            End If


            ' BD passes both blocks, so its absolute fields follow its two incremental lines.
            If ID_encoder_byte = &HBB Or ID_encoder_byte = &HBC Or ID_encoder_byte = &HBD Then
                If RadioButton3_0.Checked = True Then
                    TextBox1.AppendText("GRAY" & Chr(13) & Chr(10))
                End If
                If RadioButton3_1.Checked = True Then
                    TextBox1.AppendText("BINAIRE" & Chr(13) & Chr(10))
                End If
                TextBox1.AppendText(Text3.Text & Chr(13) & Chr(10))
                If RadioButton4_0.Checked = True Then
                    TextBox1.AppendText("NORMAL" & Chr(13) & Chr(10))
                End If
                If RadioButton4_1.Checked = True Then
                    TextBox1.AppendText("INVERTED" & Chr(13) & Chr(10))
                End If
            End If

            Me.Refresh()
            ' Setting the function name to True sets the result only once every line has been
            ' written.
            save_fichier_parametres = True

        Catch ex As Exception
            Label_infos.BackColor = Color.Red
            Label_infos.Text = "Problem when saving File Encoder Parameters"
            Label_infos.Refresh()
            attendre(1)
        End Try

        Label_infos.BackColor = Color.White
        Label_infos.Text = ""
        Me.Refresh()

    End Function

    ''' <summary>
    ''' Looks for the USB module among the serial ports that WMI reports, and takes the first port
    ''' whose Description equals one of the two accepted strings. It stores that port's DeviceID in
    ''' module_port and returns True. If no port matches, it shows the waiting state and returns
    ''' False.
    ''' </summary>
    Function detection_module() As Boolean
        Dim searcher As ManagementObjectSearcher
        Dim res As String
        Dim res_port As String
        Dim result As Boolean

        res = ""
        res_port = ""
        result = False
        ' module_port is cleared first, so the check after the loop reflects only this search.
        module_port = ""

        Try

            searcher = New ManagementObjectSearcher("root\cimv2", "SELECT * FROM Win32_SerialPort")
            For Each o As ManagementObject In searcher.Get

                res = o("Description")
                res_port = o("DeviceID")

                If (res = "DRAMEREX USB Sensor Interface (VCP)" Or res = "Silicon Labs CP210x USB to UART Bridge") Then
                    ' The status images are loaded from files next to the executable. A missing
                    ' image raises an exception that this function does not catch, because its
                    ' Catch handles only ManagementException.
                    Picture_connexion_usb.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connected.png")
                    Picture_connexion_usb.Refresh()
                    module_port = res_port
                    Picture_connexion_encoder.Visible = True
                    result = True
                    Exit For
                End If

            Next

        Catch ex As ManagementException
            End

        End Try

        ' module_port is empty exactly when no port matched, and the wait slows the polling while
        ' nothing is plugged in.
        If module_port = "" Then

            Picture_connexion_usb.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/not connected.png")
            Picture_connexion_usb.Refresh()
            Label_infos.Text = "Waiting for USB module connection..."
            Label_infos.Refresh()
            Picture_connexion_encoder.Visible = False
            attendre(0.25)

        End If

        Return result

    End Function

    ''' <summary>
    ''' Resets the detection flags and disables both buttons first, so a failed pass always leaves
    ''' them off. It then opens the module's port at 1200 baud, 8N1, and probes the encoder.
    ''' SerialPort1 must be closed when this runs: setting PortName on an open port throws, and the
    ''' Catch then clears both flags.
    ''' </summary>
    Sub detecter_port_com()

        detection_module_ok = False
        detection_codeur_ok = False
        programmation.Enabled = False
        lecture.Enabled = False

        Try

            ' com_valide starts True and is set to False only when no encoder answers.
            com_valide = True

            If detection_module() = True Then

                detection_module_ok = True

                Label_infos.Text = "Waiting for encoder connection..."
                Label_infos.Refresh()
                SerialPort1.PortName = module_port
                SerialPort1.BaudRate = 1200
                SerialPort1.Parity = IO.Ports.Parity.None
                SerialPort1.StopBits = IO.Ports.StopBits.One
                SerialPort1.DataBits = 8
                SerialPort1.Open()

            Else

                Label_infos.BackColor = Color.White
                Label_infos.Text = ""
                Label_infos.Refresh()

                ' This image replaces the "not connected" image that detection_module has just
                ' set.
                Picture_connexion_usb.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connecting.png")
                Picture_connexion_usb.Refresh()

                Exit Sub
            End If


            ' On success, detection_codeur leaves the port open and sets ID_encoder_byte. Only
            ' then are programming and reading enabled.
            If detection_codeur() = True Then
                detection_codeur_ok = True

                programmation.Enabled = True
                lecture.Enabled = True
                Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connected.png")
                Picture_connexion_encoder.Refresh()
            Else
                Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/not connected.png")
                Picture_connexion_encoder.Refresh()
                com_valide = False

            End If
            Label_infos.BackColor = Color.White
            Label_infos.Text = ""
            Label_infos.Refresh()

        Catch
            detection_module_ok = False
            detection_codeur_ok = False
        End Try


    End Sub

    ''' <summary>
    ''' Sends the start frame once, then tries each known ID with an echo frame in a fixed order:
    ''' AA, AB, AC, BB, BC, BD, CC, CD, DD. The first ID that echoes sets ID_encoder_byte and
    ''' codeur_type and returns True. The Return inside Try skips the closing code below, so the
    ''' port stays open. If nothing echoes, or an exception occurs, the ID is reset to 0, the port
    ''' is closed, and the result is False.
    ''' </summary>
    Function detection_codeur() As Boolean

        Dim res As Boolean

        ' Cleared first so a failed probe leaves no stale type or ID behind.
        codeur_type = ""
        ID_encoder_byte = 0
        res = False

        PictureBox0.Visible = True
        PictureBox1.Visible = False
        PictureBox2.Visible = False
        PictureBox3.Visible = False

        Try
            Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connecting1.png")
            Picture_connexion_encoder.Refresh()
            Label_infos.Visible = True

            envoi_trame_init(&H4E, &H51, &H55)

            If envoi_trame_echo(&HAA, &HAA) = True Then
                codeur_type = "LP SERIES INCREMENTAL"
                ID_encoder_byte = &HAA
                res = True
                Return res
            End If
            If envoi_trame_echo(&HAB, &HAB) = True Then
                codeur_type = "LP SERIES INCREMENTAL"
                ID_encoder_byte = &HAB
                res = True
                Return res
            End If
            If envoi_trame_echo(&HAC, &HAC) = True Then
                codeur_type = "INCREMENTAL"
                ID_encoder_byte = &HAC
                res = True
                Return res

            End If

            ' The connecting1, connecting2 and connecting3 images show which family group the
            ' probe has reached.
            Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connecting2.png")
            Picture_connexion_encoder.Refresh()

            If envoi_trame_echo(&HBB, &HBB) = True Then
                codeur_type = "LP SERIES ABSOLUTE SSI"
                ID_encoder_byte = &HBB
                res = True
                Return res
            End If

            If envoi_trame_echo(&HBC, &HBC) = True Then
                codeur_type = "ABSOLUTE SSI"
                ID_encoder_byte = &HBC
                res = True
                Return res
            End If

            If envoi_trame_echo(&HBD, &HBD) = True Then
                codeur_type = "ABSOLUTE SSI + ABZ"
                ID_encoder_byte = &HBD
                res = True
                Return res
            End If

            Picture_connexion_encoder.Image = System.Drawing.Image.FromFile(Application.StartupPath & "/connecting3.png")
            Picture_connexion_encoder.Refresh()

            If envoi_trame_echo(&HCC, &HCC) = True Then
                codeur_type = "LP SERIES INCREMENTAL + UVW"
                ID_encoder_byte = &HCC
                res = True
                Return res
            End If

            If envoi_trame_echo(&HCD, &HCD) = True Then
                codeur_type = "INCREMENTAL + UVW"
                ID_encoder_byte = &HCD
                res = True
                Return res
            End If

            If envoi_trame_echo(&HDD, &HDD) = True Then
                codeur_type = "INCREMENTAL INTERPOLATED"
                ID_encoder_byte = &HDD
                res = True
                Return res
            End If
        Catch
        End Try

        ID_encoder_byte = 0
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        Return res

    End Function


    ''' <summary>
    ''' Base layout for the incremental family. Every other init_codeur_* routine calls this one,
    ''' directly or through another routine, and then changes controls afterwards. For that reason
    ''' each layout must set its own changes after the call, or the base would undo them.
    ''' </summary>
    Public Sub init_codeur_incremental()

        GroupBox1.Visible = True
        GroupBox2.Visible = True
        GroupBox3.Visible = True
        GroupBox4.Visible = False

        Label2.Visible = False
        Panel2.Visible = False
        Text2.Visible = False
        Picture3.Visible = False
        Picture4.Visible = False
        Label4.Visible = False

        Label1.Text = "1..10000"
        Label2.Text = ""

        ComboBox1.Visible = False

        Text1.Enabled = True
        ' MaxLength 5 fits the largest value in the stated range, 10000.
        Text1.MaxLength = 5

        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False

        ' The tab title uses codeur_type, so detection_codeur must have run first.
        TabControl1.SelectedIndex = 0
        TabControl1.TabPages(0).Text = codeur_type
        TabControl1.TabPages(1).Text = ""

        Button_RAZ_INC.Visible = True

        Me.Refresh()

    End Sub


    Public Sub init_codeur_incremental_VPD()

        init_codeur_incremental()
        GroupBox4.Visible = True

    End Sub


    ''' <summary>
    ''' Same layout as init_codeur_incremental, plus the UVW count (Label2, Panel2, Text2).
    ''' </summary>
    Public Sub init_codeur_incremental_UVW()

        init_codeur_incremental()
        Label2.Text = "UVW:1..16"
        Label2.Visible = True
        Panel2.Visible = True
        Text2.Visible = True

    End Sub


    ''' <summary>
    ''' Same layout as init_codeur_incremental_VPD, plus the interpolation factor list. Text1 is
    ''' not typed in: it shows disk × factor, as ComboBox1_SelectedIndexChanged computes it.
    ''' </summary>
    Public Sub init_codeur_incremental_INTERPOLE()

        init_codeur_incremental_VPD()
        Label1.Text = ""
        Label4.Visible = True
        ComboBox1.Visible = True
        Text1.Enabled = False
        ' MaxLength limits only typing. Text1 is filled from code here, and MaxLength does not
        ' restrict values set that way.
        Text1.MaxLength = 6

    End Sub


    ''' <summary>
    ''' SSI + ABZ layout: the resolution and Z pulse of the incremental layout, and the three groups
    ''' of the ABSOLUTE SSI tab, which is selected. Both tabs are titled with codeur_type.
    ''' </summary>
    Public Sub init_codeur_absolu_SSI_ABZ()

        init_codeur_incremental()
        ' GroupBox2 stays hidden in both absolute layouts, since init_codeur_absolu_SSI builds on
        ' this one.
        GroupBox2.Visible = False

        GroupBox5.Visible = True
        GroupBox6.Visible = True
        GroupBox7.Visible = True
        Picture6.Visible = True
        Picture7.Visible = True
        Button_RAZ_ABS.Visible = True

        TabControl1.SelectedIndex = 1
        TabControl1.TabPages(1).Text = codeur_type

        Me.Refresh()

    End Sub


    ''' <summary>
    ''' Same layout as init_codeur_absolu_SSI_ABZ without the incremental groups; the incremental
    ''' tab's title is empty.
    ''' </summary>
    Public Sub init_codeur_absolu_SSI()

        ' The absolute tab stays selected from init_codeur_absolu_SSI_ABZ, and only the
        ' incremental parts are removed afterwards.
        init_codeur_absolu_SSI_ABZ()
        GroupBox1.Visible = False
        GroupBox3.Visible = False
        TabControl1.TabPages(0).Text = ""

        Me.Refresh()

    End Sub

    
End Class
