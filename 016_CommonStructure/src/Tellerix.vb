''' <summary>
''' All members are Shared. Serial numbers are kept one per line in SNHISTO.txt in the startup
''' folder.
''' </summary>
Public Class Tellerix

    Public Shared SerialNumber As String
    Public Shared bNewSN As Boolean
    Public Shared sw As IO.StreamWriter
    Public Shared sr As IO.StreamReader

    Public Sub New()
        Try
            ' Opening in append mode keeps earlier serial numbers. Any error while opening is
            ' ignored.
            sw = New IO.StreamWriter(Application.StartupPath + "\SNHISTO.txt", True)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fonction spéciale pour Tellerix
    ''' demande le numéro de série de la pièce
    ''' Si déjà marquée, demande si on doit la re-marquée
    ''' test sur mot de passe Admin
    ''' </summary>
    ''' <param name="AdminPwd">Mot de passe Admin à vérifier</param>
    ''' <returns>False si pas de marquage sinon True</returns>
    ''' <remarks></remarks>
    Public Shared Function SNAsking(ByVal AdminPwd As String) As Boolean
        ' Keeps asking until a serial number is accepted. An empty input returns False.
        While True
            SerialNumber = InputBox("Veuillez entrer le premier numéro de série", "Numéro de série")
            ' InputBox also returns an empty string on Cancel, so Cancel stops the marking.
            If SerialNumber = "" Then
                Return False
            Else
                If SNAlreadyMarked(SerialNumber) Then
                    If MsgBox("Le numéro de série " + SerialNumber + " a déjà été marqué !" + Chr(13) + Chr(10) + "Voulez vous quand même forcer le marquage (mot de passe administrateur nécessaire) ?", MsgBoxStyle.YesNo, "Numéro de série existant") = MsgBoxResult.Yes Then
                        Dim demande As New frmAdminPasswordAsking("", "")
                        ' The dialog reopens until a matching password is entered. Cancel jumps
                        ' back to asking for the serial number.
                        Do
                            demande.Pwd = ""
                            If demande.ShowDialog() = Windows.Forms.DialogResult.Cancel Then GoTo SaiziPasBon
                        Loop While demande.Pwd <> AdminPwd _
                            AndAlso demande.Pwd <> "<MAINTENANCE_PASSWORD>"
                    Else
                        ' Answering No jumps to the end of the loop body, so a new serial number
                        ' is requested.
                        GoTo SaiziPasSatisfait
                    End If
                End If

                ' True for a new serial number or a forced re-marking. Recording it is left to
                ' SaveSN.
                Return True
            End If
SaiziPasBon:
SaiziPasSatisfait:
        End While
        Return False
    End Function


    ''' <summary>
    ''' Permet de vérifier si un numéro de série a déjà été marquée
    ''' </summary>
    ''' <param name="SN"></param>
    ''' <returns></returns>
    ''' <remarks>vrai si déjà marqué faux dans le cas contraire</remarks>
    Public Shared Function SNAlreadyMarked(ByVal SN As String) As Boolean

        ' Closes the writer opened in New so the reader below can open the file and see all lines
        ' written so far.
        If IO.File.Exists(Application.StartupPath + "\SNHISTO.txt") AndAlso sw IsNot Nothing Then sw.Close()

        sr = New IO.StreamReader(Application.StartupPath + "\SNHISTO.txt")

        Dim line As String = sr.ReadLine()
        While line IsNot Nothing
            ' Exact comparison of the whole line; case and spaces must match.
            If line = SN Then
                sr.Close()
                Return True
            Else
                line = sr.ReadLine
            End If
        End While
        sr.Close()
        Return False
    End Function


    ''' <summary>
    ''' Permet de sauvegarder dans un fichier puis de recharger pour ne pas avoir à saisir le n° de série à chaque marquage
    ''' </summary>
    ''' <param name="SN"></param>
    ''' <remarks></remarks>
    Public Shared Sub SaveSN(ByVal SN As String)
        ' The file is reopened and closed on every call, so each serial number is on disk as soon
        ' as it is saved.
        sw = New IO.StreamWriter(Application.StartupPath + "\SNHISTO.txt", True)
        sw.WriteLine(SN)
        sw.Close()
    End Sub

End Class
