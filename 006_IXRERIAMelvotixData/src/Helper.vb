Imports System.IO
Imports IXRERIA.DI_Controls.ModPublics

Public Module Helper
#Region " read/write ini "
    'Ini READ

    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal sSection As String, ByVal sKEY As String, ByVal _
      sDefault As String, ByVal sReturnString As String, ByVal lReturnSize As Integer, _
      ByVal sFilename As String) As Integer

    ''' <summary>
    ''' The buffer is 255 characters, so the API returns at most 254 characters of a value. Its
    ''' return count is ignored.
    ''' </summary>
    Public Function IniSchemaRead(ByRef dir As String, ByRef IniSec As String, ByRef IniKey As String) As String
        Dim ifilename As String = Path.Combine(dir, "Schema.ini")
        Dim buffer As String = (New String(" "c, 255))
        Dim lSize As Integer = Len(buffer)

        Dim Junk As Integer
        Junk = GetPrivateProfileString(IniSec, IniKey, "", _
          buffer, lSize, ifilename)

        Return StringFromBuffer(buffer)
    End Function

    'Ini WRITE
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal sSection As String, _
      ByVal sKEY As String, ByVal sSetting As String, _
      ByVal sFilename As String) As Integer

    Public Function IniSchemaWrite(ByRef dir As String, ByRef IniSec As String, ByRef IniKey As String, ByRef sValue As String) As Integer
        ' The value is trimmed before writing, so leading and trailing spaces are never stored.
        Dim ifilename As String = Path.Combine(dir, "Schema.ini")
        Return WritePrivateProfileString((IniSec), (IniKey), Trim(sValue), ifilename)
    End Function
#End Region

#Region " converts encoding "
    ''' <summary>
    ''' Saves the contents of the file to a new file and specifies its encoding to "Windows-1255".
    ''' </summary>
    ''' <param name="fileName">Path to original file.</param>
    ''' <param name="newFileName">Path to new file.</param>
    ''' <param name="sourceEnc">Encoding of the source file. Leave blank to use the system default.</param>
    Public Sub SaveAsANSI(ByVal fileName As String, ByVal newFileName As String, Optional ByVal sourceEnc As System.Text.Encoding = Nothing)
        ' Every error, including the null check below, is printed to debug output and then passed
        ' on to the caller.
        Try
            If IsNothing(fileName) Then Throw New ArgumentNullException("fileName")
            Dim ansi As System.Text.Encoding = System.Text.Encoding.GetEncoding("Windows-1255")
            ' When the source file is missing, nothing is written.
            If File.Exists(fileName) Then
                'file already exists, should be a new name, otherwise...
                If fileName.Equals(newFileName) Then
                    ' When saving over the source, it is first copied to a backup, for example
                    ' data.txt to data_bckp.txt, replacing any earlier backup. It is then deleted
                    ' and re-read from the backup.
                    Dim BckpName As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(fileName), System.IO.Path.GetFileNameWithoutExtension(fileName) + "_bckp" + System.IO.Path.GetExtension(fileName))
                    'original file name is not good for save! need to rename the original to backup name
                    If File.Exists(BckpName) Then
                        File.Delete(BckpName)
                    End If
                    File.Copy(fileName, BckpName)
                    File.Delete(fileName)
                    If IsNothing(sourceEnc) Then
                        ' Each double quote becomes two single quotes, for example 5" becomes 5''.
                        ' Characters with no Windows-1255 form are written as '?'.
                        File.WriteAllText(newFileName, File.ReadAllText(BckpName, System.Text.Encoding.Default).Replace("""", "''"), ansi)
                    Else
                        File.WriteAllText(newFileName, File.ReadAllText(BckpName, sourceEnc).Replace("""", "''"), ansi)
                    End If
                Else
                    If IsNothing(sourceEnc) Then
                        File.WriteAllText(newFileName, File.ReadAllText(fileName, System.Text.Encoding.Default).Replace("""", "''"), ansi)
                    Else
                        File.WriteAllText(newFileName, File.ReadAllText(fileName, sourceEnc).Replace("""", "''"), ansi)
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.Print(ex.Message)
            Throw
        End Try
    End Sub
#End Region

End Module
