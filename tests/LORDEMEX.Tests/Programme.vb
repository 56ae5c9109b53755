''' <summary>
''' The program, started once for all the tests: principal runs its message loop on a thread of
''' its own, and the tests act on it through Invoke. The device stand-in is plugged in and out with
''' stubs/plug-encoder, in a serial-port folder of the tests' own.
''' </summary>
Public Class Programme

    Friend Fenetre As principal
    Private ReadOnly racine As String
    Private ReadOnly dossier_ports As String = Path.Combine(Path.GetTempPath(), "lordemex-tests-" & Process.GetCurrentProcess().Id)
    Private branchement As Process

    Public Sub New()
        racine = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(racine, "stubs", "plug-encoder"))
            racine = Path.GetDirectoryName(racine.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Environment.SetEnvironmentVariable("LORDEMEX_SERIAL_PORTS", dossier_ports)

        Dim fil As New Thread(Sub()
                                  Fenetre = New principal()
                                  Application.Run(Fenetre)
                              End Sub)
        fil.IsBackground = True
        fil.SetApartmentState(ApartmentState.STA)
        fil.Start()
        Dim fin As DateTime = DateTime.Now.AddSeconds(60)
        While (Fenetre Is Nothing OrElse Fenetre.thread_tache_DETECTION Is Nothing) AndAlso DateTime.Now < fin
            Thread.Sleep(50)
        End While
        ' The detection thread lasts as long as the program; it must not outlive the tests.
        Fenetre.thread_tache_DETECTION.IsBackground = True
    End Sub

    Friend Function Sur(Of T)(ByVal f As Func(Of principal, T)) As T
        Return CType(Fenetre.Invoke(Function() f(Fenetre)), T)
    End Function

    Friend Sub Sur(ByVal action As Action(Of principal))
        Fenetre.Invoke(Sub() action(Fenetre))
    End Sub

    Friend Function Attendre(ByVal condition As Func(Of principal, Boolean), ByVal secondes As Integer) As Boolean
        Dim fin As DateTime = DateTime.Now.AddSeconds(secondes)
        While DateTime.Now < fin
            If Sur(condition) Then Return True
            Thread.Sleep(50)
        End While
        Return False
    End Function

    ''' <summary>
    ''' Plugs the stand-in encoder of that ID in, its replies in pieces if asked, and waits until
    ''' the program has read it.
    ''' </summary>
    Public Sub Brancher(ByVal id As String, Optional ByVal en_morceaux As Boolean = False)
        Dim info As New ProcessStartInfo("bash", """" & Path.Combine(racine, "stubs", "plug-encoder") & """ " & id & If(en_morceaux, " pieces", ""))
        info.UseShellExecute = False
        info.EnvironmentVariables("LORDEMEX_SERIAL_PORTS") = dossier_ports
        branchement = Process.Start(info)
        Dim attendu As Byte = Convert.ToByte(id, 16)
        If Not Attendre(Function(f) f.Timer2.Enabled AndAlso f.ID_encoder_byte = attendu, 60) Then
            Debrancher()
            Assert.Fail("encoder " & id & " not read")
        End If
    End Sub

    ''' <summary>Unplugs it; True once the program is back to detection.</summary>
    Public Function Debrancher() As Boolean
        Process.Start("kill", branchement.Id.ToString()).WaitForExit()
        branchement.WaitForExit()
        Return Attendre(Function(f) Not f.Timer2.Enabled AndAlso f.Timer1.Enabled AndAlso Not f.detection_codeur_ok, 30)
    End Function

    ''' <summary>Clicks Read Encoder and waits until the program has read the encoder again.</summary>
    Public Sub Relire()
        Sur(Sub(f) f.lecture.PerformClick())
        Assert.True(Attendre(Function(f) f.Timer2.Enabled AndAlso f.detection_codeur_ok, 60), "encoder not read again")
    End Sub

    ''' <summary>
    ''' Runs action on the program's thread, closes the message box it opens as the user would and
    ''' returns the box's text.
    ''' </summary>
    Friend Function Fermer_message(ByVal action As Action(Of principal)) As String
        Dim appel As IAsyncResult = Fenetre.BeginInvoke(Sub() action(Fenetre))
        Dim boite As Form = Fenetre_ouverte("MessageBoxForm")
        ' Mono's message box keeps its text in this field.
        Dim texte As String = CStr(boite.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(boite))
        Sur(Sub(f) boite.Close())
        Fenetre.EndInvoke(appel)
        Return texte
    End Function

    ''' <summary>
    ''' Runs action on the program's thread and, in the file dialog it opens, chooses fichier as the
    ''' user would: the name typed in, then Save or Open.
    ''' </summary>
    Friend Sub Choisir_fichier(ByVal action As Action(Of principal), ByVal fichier As String)
        Dim appel As IAsyncResult = Fenetre.BeginInvoke(Sub() action(Fenetre))
        Dim dialogue As Form = Fenetre_ouverte("DialogForm")
        ' In Mono's file dialog the file name box is the combo box of tab index 1.
        Sur(Sub(f)
                dialogue.Controls.OfType(Of ComboBox)().First(Function(c) c.TabIndex = 1).Text = fichier
                CType(dialogue.AcceptButton, Button).PerformClick()
            End Sub)
        Fenetre.EndInvoke(appel)
    End Sub

    Private Function Fenetre_ouverte(ByVal type As String) As Form
        Dim fenetre_trouvee As Form = Nothing
        Dim fin As DateTime = DateTime.Now.AddSeconds(30)
        While fenetre_trouvee Is Nothing AndAlso DateTime.Now < fin
            Thread.Sleep(50)
            fenetre_trouvee = Sur(Function(f) Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.GetType().Name = type))
        End While
        Assert.NotNull(fenetre_trouvee)
        Return fenetre_trouvee
    End Function

End Class

<CollectionDefinition("Programme")>
Public Class Collection_programme
    Implements ICollectionFixture(Of Programme)
End Class
