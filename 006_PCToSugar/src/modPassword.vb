Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms

''' <summary>
''' Passwords kept in the INI files (MyService.ini, Settings.ini): stored AES-encrypted as Base64,
''' and the show/hide toggle of a password box. Shared by 005 and 006.
''' </summary>
Module modPassword

    Private msModuleName As String = "modPassword"

    ' The key is derived from this phrase, so every part that links this file reads what another wrote.
    Private Const msPassPhrase As String = "ToolSuite.modPassword"

    Private Function MyCipher() As SymmetricAlgorithm
        Dim oCipher As New RijndaelManaged
        oCipher.Key = New Rfc2898DeriveBytes(msPassPhrase, Encoding.UTF8.GetBytes(msModuleName), 1000).GetBytes(32)
        Return oCipher
    End Function

    ''' <summary>
    ''' Returns the random IV followed by the cipher text, as Base64; "" stays "".
    ''' </summary>
    Public Function EncryptString(ByVal sText As String) As String
        EncryptString = ""
        Try
            If sText = "" Then Exit Try
            Using oCipher As SymmetricAlgorithm = MyCipher()
                Dim abText As Byte() = Encoding.UTF8.GetBytes(sText)
                Dim abCipher As Byte() = oCipher.CreateEncryptor().TransformFinalBlock(abText, 0, abText.Length)
                Dim abAll(oCipher.IV.Length + abCipher.Length - 1) As Byte
                oCipher.IV.CopyTo(abAll, 0)
                abCipher.CopyTo(abAll, oCipher.IV.Length)
                EncryptString = Convert.ToBase64String(abAll)
            End Using
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "EncryptString", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' The reverse of EncryptString; an empty or unreadable value gives "".
    ''' </summary>
    Public Function DecryptString(ByVal sText As String) As String
        DecryptString = ""
        Try
            If sText = "" Then Exit Try
            Using oCipher As SymmetricAlgorithm = MyCipher()
                Dim abAll As Byte() = Convert.FromBase64String(sText)
                Dim iIVLength As Integer = oCipher.BlockSize \ 8
                Dim abIV(iIVLength - 1) As Byte
                Array.Copy(abAll, abIV, iIVLength)
                oCipher.IV = abIV
                Dim abText As Byte() = oCipher.CreateDecryptor().TransformFinalBlock(abAll, iIVLength, abAll.Length - iIVLength)
                DecryptString = Encoding.UTF8.GetString(abText)
            End Using
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "DecryptString", ex.Message, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Toggles the mask of a password box between "*" and clear text.
    ''' </summary>
    Public Sub ShowHidePassword(ByVal txtPassword As TextBox)
        Try
            If txtPassword.PasswordChar = ChrW(0) Then
                txtPassword.PasswordChar = "*"c
            Else
                txtPassword.PasswordChar = ChrW(0)
            End If
        Catch ex As Exception
            WriteToErrorLog(msModuleName, "ShowHidePassword", ex.Message, Erl())
        End Try
    End Sub

End Module
