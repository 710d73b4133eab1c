' Rewrites the current value of one counter line in variables.conf in the application folder, then
' passes the result on as a hex string to PutFileConfig. The file is split on carriage returns and
' copied line by line into the temporary _variables.conf, with the line starting "K<number>("
' rebuilt around Encours. The temporary file is then read back one character at a time from the
' first '!' and hex-encoded. It is deleted afterwards, both on success and on error.
Partial Public Class ControlUnitConfigurator
    Inherits Uc

#Region "Public override sub"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Set value for counter call by this number
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Overrides Function SetCounter(ByVal iNumCounter As Integer, ByVal CounterType As String, ByVal Encours As String, ByVal Debut As String, ByVal Fin As String, ByVal Increment As Integer, ByVal Lot As String, ByVal RAZDateTime As String) As String

        Dim objReader As System.IO.StreamReader = Nothing
        Dim arrText As String()
        Dim intStart As Integer = Nothing
        Dim strConfig As String = Nothing
        Dim objWriter As System.IO.StreamWriter = Nothing
        Dim arrChar() As Char
        Dim tmp As String
        Dim strModifiedLine As String = Nothing  ' ligne modifiée du counter
        Try
            'Test si le fichier variables.conf existe
            If System.IO.File.Exists(Application.StartupPath & "\variables.conf") Then
                objReader = New System.IO.StreamReader(Application.StartupPath & "\variables.conf", System.Text.Encoding.UTF8)
            Else
                MsgBox("The file 'variables.conf' doesn't exist in application path")
                GoTo ExitFunction
            End If

            ' re-ecriture par ligne
            arrText = objReader.ReadToEnd().Split(Chr(13))
            objReader.Close()

            ' False truncates any _variables.conf left over from an earlier run.
            objWriter = New System.IO.StreamWriter(Application.StartupPath & "\_variables.conf", False, System.Text.Encoding.UTF8)
            objWriter.NewLine = vbCrLf

            ' The last element, the text after the final carriage return, is never copied.
            For intStart = 0 To arrText.Length - 2
                ' The trailing "(" keeps K1 from matching a K10 line.
                If arrText(intStart).TrimStart.StartsWith("K" & iNumCounter & "(") Then

                    ' For "K3(a,b,c" and Encours "9", this keeps "K3(a,", tmp becomes ",c", and
                    ' the line written is "K3(a,9,c"; a line with fewer than two commas makes
                    ' Substring throw, which lands in the Catch.
                    strModifiedLine += arrText(intStart).TrimStart.Substring(0, arrText(intStart).TrimStart.IndexOf(",") + 1)

                    ' récupération de la partie qui n'a pas changé
                    tmp = arrText(intStart).TrimStart.Substring(arrText(intStart).TrimStart.IndexOf(",", arrText(intStart).TrimStart.IndexOf(",") + 1))

                    ' ajout des nouvelles valeurs
                    strModifiedLine += Encours
                    strModifiedLine += tmp

                    ' re-écriture dans le fichier de configuration
                    objWriter.WriteLine(strModifiedLine)

                Else
                    ' Since the split removed only CR, each piece after the first still starts
                    ' with LF, so the copy holds CR LF LF between lines.
                    objWriter.WriteLine(arrText(intStart))
                End If
            Next
            objWriter.Close()
            ReDim arrChar(0)
            ' The fixed hex prefix goes first, ahead of the '!' and everything read after it.
            strConfig = "EFBBBF"
            objReader = New System.IO.StreamReader(Application.StartupPath & "\_variables.conf", System.Text.Encoding.UTF8)
            ' read until !
            Do
                ' A file without '!' raises here, and the Catch removes the temporary file.
                If objReader.Read(arrChar, 0, 1) = 0 Then Throw New System.IO.EndOfStreamException("'!' not found in _variables.conf")
            Loop While arrChar(0) <> "!"
            strConfig = strConfig & ConvertFromAsciiToHexadecimal(Asc("!"), 2)

            ' lecture du fichier de configuration _variables.conf
            While objReader.Peek >= 0

                objReader.Read(arrChar, 0, 1)

                'lecture de tous les caractères excepté les caractères de fin de ligne (0D 0A)
                If arrChar(0) <> "" Then
                    ' An LF is dropped when the last byte appended was 0A, which removes the
                    ' doubled LF left by the copy.
                    If New String(arrChar) <> Chr(10) OrElse strConfig.Substring(strConfig.Length - 2) <> "0A" Then
                        ' Each character becomes its UTF-8 bytes as uppercase hex pairs with the
                        ' dashes removed.
                        strConfig += BitConverter.ToString(System.Text.Encoding.UTF8.GetBytes(arrChar)).Replace("-", "")
                    End If
                End If

            End While
            objReader.Close()
            PutFileConfig(strConfig)

            If System.IO.File.Exists(Application.StartupPath & "\_variables.conf") Then
                System.IO.File.Delete(Application.StartupPath & "\_variables.conf")
            End If

        Catch ex As Exception
            ' The Catch closes whichever stream is open and deletes the temporary file, so a
            ' failure leaves only variables.conf unchanged.
            MsgBox("Error while setting K" & iNumCounter & " value : " & ex.Message)
            If objReader IsNot Nothing Then objReader.Close()
            If objWriter IsNot Nothing Then objWriter.Close()
            If System.IO.File.Exists(Application.StartupPath & "\_variables.conf") Then System.IO.File.Delete(Application.StartupPath & "\_variables.conf")

        End Try
ExitFunction:
    End Function

#End Region

End Class
