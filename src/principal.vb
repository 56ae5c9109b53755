Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Management


''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
'                   USE POUR DRAMEREX ANGLAIS
'''''''''''''''''''''''''''''''''''''''''''''''''''''''''
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class principal
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This control alone is Public; the others are Friend and cannot be reached from outside the
    ''' assembly.
    ''' </summary>
    Public WithEvents Picture_logo As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox0 As System.Windows.Forms.PictureBox

  
    ''' <summary>
    ''' Stays Nothing until assigned, so check it before opening a port with it.
    ''' </summary>
    Public module_port As String            'port serie sur lequel le module se trouve (detection du module)
    Public codeur_type As String            'type de codeur détecte
    Public ID_encoder_byte As Byte          'ID du codeur
    Public Buffer As Char                   'byte temporaire
    ''' <summary>
    ''' Starts True, unlike the other state flags, so a check made before any exchange treats the
    ''' answer as valid.
    ''' </summary>
    Public com_valide As Boolean = True     'permet de savoir si la réponse du micro est valide ou non
    Public timer1_fired As Boolean = False  'utilisee pour le timer
    Public timer2_fired As Boolean = False  'utilisee pour le timer
    Public mode_debug As Boolean = False    'permet de savoir si le mode debug est activé
    Public mode_setup As Boolean = False    'permet de savoir si le mode setup est activé
    ''' <summary>
    ''' Has no initializer, so it starts False, as does EUROPE below.
    ''' </summary>
    Public error_lecture As Boolean         'permet de savoir s'il faut arrêter la lecture en cours à cause d'une erreur
    Public val_lue As Byte                  'valeur lue par fonction lecture_timeout(val_lue)
    Public reponse As Integer               'pour les réponse des menu startup
    Public detection_module_ok As Boolean = False   'permet de savoir si le module a été détecté
    Public detection_codeur_ok As Boolean = False   'permet de savoir si le codeur a été détecté
    Public LSB As Byte
    Public MSB As Byte
    Public interpolation As Long
    Public encoder_disk As Long
    Public EUROPE As Boolean = False
    Public write_time As Double = 0.2


    'Definition du tableau pour les paramètres memoire de l'UVW
    Public tableau_UVW() As Byte = {2, 5, 8, 11, 14, 17, 20, 23, 26, 29, 32, 35, 38, 41, 44, 47}

 
    'definition de la thread de détection du module
    Public thread_tache_DETECTION As Threading.Thread
    'variable booleene permettant de connaitre l'etat de la thread
    Public thread_tache_DETECTION_done As Boolean


    ''' <summary>
    ''' The controls declared above are Nothing until InitializeComponent returns, so any
    ''' constructor code that uses them must come after this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False when reached from the finalizer, where other managed objects may
        ' already be finalized, so the container is released only on an explicit Dispose.
        If Disposing Then
            ' The container stays Nothing when no designer component needs one, so it is tested
            ' before use.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call stays outside both checks so the form's own window handle is released on
        ' either path.
        MyBase.Dispose(Disposing)
    End Sub
   
End Class
