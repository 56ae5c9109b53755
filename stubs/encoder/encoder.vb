' Stand-in for the device: the USB interface and one programmable encoder behind it. It plays
' the encoder of the ID given as first argument (AA AB AC BB BC BD CC CD DD) on its standard
' input and output; stubs/plug-encoder connects those to a pseudo-terminal.
'
' Every frame is 6 bytes: the ID, a command code, then 4 payload bytes bit-reversed. The reply
' is 5 bytes: the command code, then the answer bit-reversed. Frames for another ID, and
' commands the encoder does not know, get no answer.
'   the ID, &H45 (poll), &HC3 (setup), &HF0 / &HF1 (output TTL / HTL): answer the ID
'   &HF2: answer the interface's output byte (&HFF TTL, &H45 HTL)
'   &H52 register: answer the register;  &H57 register value: store it, answer the value
'   &HB5 &HF8 a b value: store the value at TW28 address a b, answer it
'   &HB5 &HE0 a b x: answer the value stored at TW28 address a b
' With "pieces" as second argument, each reply comes in two pieces, its first byte 300 ms
' before the rest, as a USB link may deliver it.
' Registers hold plausible factory values at start: 1024 lines, 90 degrees Z pulse, EUROPE
' layout (register &HE bit 5), UVW 4, SSI 13 bits Gray, TTL output; for the TW28 a 1024-line
' disk (code 2 at 6 2) interpolated 100 times.
Imports System.IO

Module encoder

    Private registres(255) As Byte
    Private registres_TW28(65535) As Byte
    Private sortie As Byte = &HFF

    Function swap(ByVal octet As Byte) As Byte
        Dim resultat As Integer = 0
        For bit As Integer = 0 To 7
            If (octet And (1 << bit)) <> 0 Then resultat = resultat Or (1 << (7 - bit))
        Next
        Return CByte(resultat)
    End Function

    Sub Main(ByVal args As String())
        Dim ID As Byte = Convert.ToByte(args(0).Replace("&H", ""), 16)
        Dim en_morceaux As Boolean = args.Length > 1 AndAlso args(1) = "pieces"

        registres(&HE) = &H20
        registres(&H11) = If(ID = &HBB, CByte(6), CByte(5))
        registres(&H12) = If(ID = &HBB, CByte(&H87), CByte(&H86))
        registres(&H13) = &HFF
        registres(&H14) = &H3
        registres(&H15) = &HA4
        registres(&H16) = &H10
        registres(&H17) = 11
        registres_TW28(&HB) = 1
        registres_TW28(&H101) = &H90
        registres_TW28(&H102) = &H1
        registres_TW28(&H109) = &H40
        registres_TW28(&H601) = &H3C
        registres_TW28(&H602) = &H2

        Dim entree As Stream = Console.OpenStandardInput()
        Dim sortie_standard As Stream = Console.OpenStandardOutput()
        Dim trame(5) As Byte

        While lire_trame(entree, trame)
            If trame(0) <> ID Then Continue While
            Dim commande As Byte = trame(1)
            Dim p(3) As Byte
            For i As Integer = 0 To 3
                p(i) = swap(trame(2 + i))
            Next

            Dim reponse As Byte
            Select Case commande
                Case ID, &H45, &HC3
                    reponse = ID
                Case &HF0
                    sortie = &HFF
                    reponse = ID
                Case &HF1
                    sortie = &H45
                    reponse = ID
                Case &HF2
                    reponse = sortie
                Case &H52
                    reponse = registres(p(0))
                Case &H57
                    registres(p(0)) = p(1)
                    reponse = p(1)
                Case &HB5
                    If p(0) = &HE0 Then
                        reponse = registres_TW28(p(1) * 256 + p(2))
                    Else
                        If p(0) = &HF8 Then registres_TW28(p(1) * 256 + p(2)) = p(3)
                        reponse = p(3)
                    End If
                Case Else
                    Continue While
            End Select

            Dim reponse_trame As Byte() = {commande, swap(reponse), 0, 0, 0}
            If en_morceaux Then
                sortie_standard.Write(reponse_trame, 0, 1)
                sortie_standard.Flush()
                Threading.Thread.Sleep(300)
                sortie_standard.Write(reponse_trame, 1, 4)
            Else
                sortie_standard.Write(reponse_trame, 0, 5)
            End If
            sortie_standard.Flush()
        End While
    End Sub

    ' Reads one whole frame; False at the end of the input (the device is unplugged).
    Function lire_trame(ByVal entree As Stream, ByVal trame As Byte()) As Boolean
        Dim lus As Integer = 0
        While lus < trame.Length
            Dim n As Integer = entree.Read(trame, lus, trame.Length - lus)
            If n <= 0 Then Return False
            lus += n
        End While
        Return True
    End Function

End Module
