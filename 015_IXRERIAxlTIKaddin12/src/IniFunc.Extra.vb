' Typed accessors over TiK.ini settings, built on IniTikRead and IniTikWrite with the section and
' key names from IniSec and IniKey. The short-number getters and iGetLan write a default back when
' the stored value is empty, so the file gains the key on first read. The setters store their
' value as text.
Imports IXRERIA.Logs.Msg

Public Module IniFunc
  Public Property TQueryVersion As String = "IXRERIACubeQ17.ClMe"

  Public Property CostCentersLimit As Short
    Get
      Dim a = IniTikRead(IniSec.Indexes, IniKey.Indexes.CostCentersRows)
      ' Both an empty value and "0" are replaced by 120, which is saved. A non-numeric or
      ' out-of-range value makes CType throw.
      If a = "" OrElse a = "0" Then
        a = "120"
        IniTikWrite(IniSec.Indexes, IniKey.Indexes.CostCentersRows, a)
      End If
      Return CType(a, Short)
    End Get
    Set(ByVal value As Short)
      IniTikWrite(IniSec.Indexes, IniKey.Indexes.CostCentersRows, CStr(value))
    End Set
  End Property

  Public Property AccountNumLen As Short
    Get
      Dim a = IniTikRead(IniSec.Formats, IniKey.Formats.AccountNumLen)
      ' Unlike CostCentersLimit, only an empty value falls back to 1; a stored "0" is returned as
      ' 0.
      If a = "" Then
        a = "1"
        IniTikWrite(IniSec.Formats, IniKey.Formats.AccountNumLen, a)
      End If
      Return CType(a, Short)
    End Get
    Set(ByVal value As Short)
      IniTikWrite(IniSec.Formats, IniKey.Formats.AccountNumLen, CStr(value))
    End Set
  End Property

  Public Property ActivityNumLen As Short
    Get
      Dim a = IniTikRead(IniSec.Formats, IniKey.Formats.ActivityNumLen)
      If a = "" Then
        a = "1"
        IniTikWrite(IniSec.Formats, IniKey.Formats.ActivityNumLen, a)
      End If
      Return CType(a, Short)
    End Get
    Set(ByVal value As Short)
      IniTikWrite(IniSec.Formats, IniKey.Formats.ActivityNumLen, CStr(value))
    End Set
  End Property


  Public Function iGetLan() As Integer
    ' 0=EN ; 1=HE ; 2=RU (not yet)
    Select Case IniTikRead(IniSec.TiK, IniKey.TiK.TikUILanguage)
      Case "", "0"
        IniTikWrite(IniSec.TiK, IniKey.TiK.TikUILanguage, CStr(0))
        Return 0
      Case "1"
        Return 1
      Case "2"
        Return 2
      ' Any other stored text leaves the Select without a Return, so the function gives Integer's
      ' default 0 and writes nothing back.
      Case Else
    End Select
  End Function

  Public Sub PutLan(ByRef Lan As Integer)
    IniTikWrite(IniSec.TiK, IniKey.TiK.TikUILanguage, CStr(Lan))
    Tx(0) = ""
  End Sub

  Public Sub PutTikQueryVersion(ByVal ver As String)
    Dim a = IniTikWrite(IniSec.TiK, IniKey.TiK.TikQueryVersion, ver)
  End Sub

  Public Function GetTikQueryVersion() As String
    Try
      ' A missing key gives an empty string, so the default TQueryVersion is returned then, as it
      ' is when the read throws.
      Dim v = IniTikRead(IniSec.TiK, IniKey.TiK.TikQueryVersion)
      If v = "" Then Return TQueryVersion
      Return v
    Catch ex As Exception
      MsgLogBox.LogWrite(ex)
      Return TQueryVersion
    End Try

  End Function

End Module
