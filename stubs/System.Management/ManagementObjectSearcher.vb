' Stand-in for Windows' WMI (System.Management) off Windows: only the members that
' principal.detection_module calls. The serial ports that this machine has registered are the
' entries of one folder, each named after the port's Description and linking to the port device
' that SerialPort opens (stubs/plug-encoder makes one). The folder is the setting
' LORDEMEX_SERIAL_PORTS, by default lordemex-serial-ports under the temp folder.
Imports System.Collections.Generic
Imports System.IO

Public Class ManagementObjectSearcher

    Private ReadOnly requete As String

    Public Sub New(ByVal scope As String, ByVal queryString As String)
        requete = queryString
    End Sub

    Private Shared Function Dossier_ports() As String
        Dim dossier As String = Environment.GetEnvironmentVariable("LORDEMEX_SERIAL_PORTS")
        If String.IsNullOrEmpty(dossier) Then dossier = Path.Combine(Path.GetTempPath(), "lordemex-serial-ports")
        Return dossier
    End Function

    Public Function [Get]() As List(Of ManagementObject)
        If Not String.Equals(requete.Trim(), "SELECT * FROM Win32_SerialPort", StringComparison.OrdinalIgnoreCase) Then
            Throw New ManagementException("Query not supported: " & requete)
        End If
        Dim ports As New List(Of ManagementObject)
        If Directory.Exists(Dossier_ports()) Then
            Dim entrees As String() = Directory.GetFileSystemEntries(Dossier_ports())
            Array.Sort(entrees)
            For Each entree As String In entrees
                ' A link whose device is gone (an unplugged port) is not listed.
                If File.Exists(entree) Then ports.Add(New ManagementObject(Path.GetFileName(entree), entree))
            Next
        End If
        Return ports
    End Function

End Class

Public Class ManagementObject

    Private ReadOnly proprietes As New Dictionary(Of String, Object)

    Friend Sub New(ByVal description As String, ByVal deviceID As String)
        proprietes("Description") = description
        proprietes("DeviceID") = deviceID
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return proprietes(propertyName)
        End Get
    End Property

End Class

Public Class ManagementException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

End Class
