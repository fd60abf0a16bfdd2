' Provides shared helpers for reading and writing a Schema.ini in a given folder through kernel32,
' connection-string patterns for OLE DB text and Excel sources, DataView operations that filter
' and then delete, duplicate or rename the matching rows, and file rewrites that strip a UTF-8
' byte order mark or re-encode to Windows-1255. The row operations share one result convention: 0
' on success, 555 when the filter matches nothing, and 1111 after showing the exception in a
' message box. Each row operation leaves the view's RowFilter set to the filter it was given. Both
' file helpers keep a "_bckp" copy beside a file before rewriting it in place.
Imports System.IO
Imports System.Text

Public Module ModPublics
	'Used for reading/writing INI file
	Declare Function GetPrivateProfileString Lib "kernel32" _
			Alias "GetPrivateProfileStringA" _
			(ByVal sSection$, ByVal sKEY$, _
			ByVal sDefault$, ByVal sReturnString$, _
			ByVal lReturnSize%, ByVal sFilename$) _
			As Integer

	Declare Function WritePrivateProfileString Lib "kernel32" _
			Alias "WritePrivateProfileStringA" _
			(ByVal sSection$, ByVal sKEY$, ByVal sSetting$, _
			ByVal sFilename$) As Integer

	''' <summary>
	''' LangId counts from 0 while eLang counts from 1, so the same language has different numbers
	''' in each enum.
	''' </summary>
	Public Enum LangId
		Hebrew = 0
		English = 1
		Spanish = 2
	End Enum

	Public Enum eLang
		enumheb = 1
		enumeng = 2
		enumSpanish = 3
	End Enum
	Public UILanguage As Integer
	Public Const cStrINI As String = "Schema.ini"
	''' <summary>
	''' Each pattern takes the provider at {0} and the data source path at {1}; HDR=Yes makes the
	''' first row supply column names.
	''' </summary>
	Friend Const cStrCnTextPattern As String = "Provider={0};Data Source={1};Extended Properties=""Text;HDR=Yes;FORMAT=Delimited"";"
	Friend Const cStrCnExcelPattern As String = "Provider={0};Data Source={1};Extended Properties=""Excel 12.0 Xml;HDR=YES;IMEX=1"";"
	Public Const sFileoledbProvider As String = "Microsoft.ACE.OLEDB.12.0;"
	'Used for schema.ini file R/W
	Function IniSchemaWrite(ByRef dir$, ByRef IniSec$, ByRef IniKey$, ByRef sValue As String) As Integer
		' The value is trimmed before writing, and the API result is returned unchanged; it is
		' nonzero on success.
		Return WritePrivateProfileString(IniSec, IniKey, Trim(sValue), Path.Combine(dir, cStrINI))
	End Function
	Function IniSchemaRead(ByRef dir$, ByRef IniSec$, ByRef IniKey$) As String
		Const MAXLEN% = 255
		Dim strFilename As Object
		Dim sTemp$
		Dim nLength%
		strFilename = Path.Combine(dir, cStrINI)
		' The API fills this 255-space buffer with the value followed by a null character, and
		' StringFromBuffer cuts the result at that null. Longer values are truncated to fit.
		sTemp = New String(" ", MAXLEN)
		nLength = Len(sTemp)
		GetPrivateProfileString(IniSec, IniKey, "", sTemp, nLength, strFilename)
		Return StringFromBuffer(sTemp)
	End Function
	Function StringFromBuffer(ByRef Buffer As String) As String
		Dim where As Integer

		' Example: "Col1 Text" followed by a null and padding gives where = 10, so the first 9
		' characters are returned. With no null present, the whole buffer is returned.
		where = InStr(Buffer, vbNullChar)
		If where > 0 Then
			Return Left(Buffer, where - 1)
		Else
			Return Buffer
		End If
	End Function
End Module
Public Module ModRecordOperations
	Public Function DelRecord(ByRef Dv As DataView, ByVal strFilter As String) As Long
		Try
			Dv.RowFilter = strFilter
			Dim dRow As DataRowView
			If Dv.Count > 0 Then
				' The loop runs backward because a deleted row leaves the view and the indices
				' after it shift down. Walking forward would skip rows.
				For i As Integer = Dv.Count - 1 To 0 Step -1
					dRow = Dv(i)
					dRow.BeginEdit()
					dRow.Delete()
					dRow.EndEdit()
				Next
			Else
				Return 555 'record not found
			End If
			Return 0
		Catch ex As Exception
			MsgBox(ex.Message)
			Return 1111 'cannot delete
		End Try
	End Function
	Public Function CopyRows(ByRef Dv As DataView, ByVal strFilter As String, NewVal As String, ByVal colName As String) As Long
		Try
			Dim i As Integer
			Dim drv As DataRowView
			Dv.RowFilter = strFilter
			If Dv.Count > 0 Then
				Dim oldVal As String = Convert.ToString(Dv.Item(0)(colName))
				' A snapshot of the matching rows is taken before adding any rows, because AddNew
				' and EndEdit can reorder or refilter the view and move the indices.
				Dim dRowsArr(Dv.Count) As DataRowView
				' VB evaluates the loop bound once, so rows added inside the loop do not extend
				' it. Each original match is copied exactly once, with colName set to NewVal.
				For i = 0 To Dv.Count - 1
					dRowsArr(i) = Dv.Item(i)
				Next
				For i = 0 To Dv.Count - 1
					drv = Dv.AddNew
					drv.Row.ItemArray = dRowsArr(i).Row.ItemArray
					drv.Item(colName) = NewVal
					drv.EndEdit()
				Next
			Else
				Return 555 'record not found
			End If
			Return 0
		Catch ex As Exception
			MsgBox(ex.Message)
			Return 1111 'cannot find table
		End Try
	End Function
	Public Function RenameRows(ByRef Dv As DataView, ByVal strFilter As String, NewVal As String, ByVal colName As String) As Long
		Try
			Dim drv As DataRowView
			Dv.RowFilter = strFilter
			If Dv.Count > 0 Then
				Dim oldVal As String = Convert.ToString(Dv.Item(0)(colName))
				' The loop runs backward because the new value may drop a row out of the filter,
				' which shrinks the view. Going backward keeps the lower indices still to be
				' visited valid.
				For j As Integer = Dv.Count - 1 To 0 Step -1
					drv = Dv.Item(j)
					drv.BeginEdit()
					drv.Item(colName) = NewVal
					drv.EndEdit()
				Next
			Else
				Return 555 'record not found
			End If
			Return 0
		Catch ex As Exception
			MsgBox(ex.Message)
			Return 1111 'cannot find table
		End Try
	End Function
	Public Function BigCopyRows(ByRef Dv As DataView, ByVal strFilter As String, NewVal As String, ByVal colName As String) As Long
		Try
			Dim i As Integer
			Dim drv As DataRowView
			Dv.RowFilter = strFilter
			If Dv.Count > 0 Then
				Dim oldVal As String = Convert.ToString(Dv.Item(0)(colName))
				Dim dRowsArr(Dv.Count) As DataRowView
				For i = 0 To Dv.Count - 1
					dRowsArr(i) = Dv.Item(i)
				Next
				For i = 0 To Dv.Count - 1
					drv = Dv.AddNew
					drv.Row.ItemArray = dRowsArr(i).Row.ItemArray
					drv.Item(colName) = NewVal
					' Copied rows whose DataFieldName is "Year", compared case-insensitively, also
					' get Text set to NewVal and Location set to -1.
					If StrComp(drv.Item("DataFieldName"), "Year", CompareMethod.Text) = 0 Then
						drv.Item("Text") = NewVal
						drv.Item("Location") = -1
					End If
					drv.EndEdit()
				Next
			Else
				Return 555 'record not found
			End If
			Return 0
		Catch ex As Exception
			MsgBox(ex.Message)
			Return 1111 'cannot find table
		End Try
	End Function

End Module
Public Module Helper
	''' <summary>
	''' Saves a file in UTF8 Without ByteOrderMark.
	''' </summary>
	''' <param name="fileName">The name of the file to be saved. When file exists, a backup copy is kept as "MyFile_bckp.csv"</param>
	Public Sub SaveAsUTF8WithoutByteOrderMark(fileName As String, Optional enc As System.Text.Encoding = Nothing)
		Try
			If IsNothing(fileName) Then Throw New ArgumentNullException("fileName")
			If IsNothing(enc) Then
				enc = New Text.UTF8Encoding(True)
			End If
			' Example: C:\data\MyFile.csv gives C:\data\MyFile_bckp.csv. Any existing backup is
			' replaced.
			Dim OldFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(fileName), System.IO.Path.GetFileNameWithoutExtension(fileName) & "_bckp" & System.IO.Path.GetExtension(fileName))
			If File.Exists(fileName) Then
				If File.Exists(OldFileName) Then
					File.Delete(OldFileName)
				End If
				File.Copy(fileName, OldFileName)
				File.Delete(fileName)
				' dump file content, this time with no BOM
				Dim content As Byte() = File.ReadAllBytes(OldFileName)
				' Only a leading EF BB BF sequence is removed; all other bytes are written back
				' unchanged.
				If content.Length >= 3 AndAlso content(0) = &HEF AndAlso content(1) = &HBB AndAlso content(2) = &HBF Then content = content.Skip(3).ToArray
				File.WriteAllBytes(fileName, content)
			End If
		Catch OuterEx As Exception
			Debug.Print(OuterEx.Message)
			Throw
		End Try
	End Sub
	''' <summary>
	''' Replaves Double Quote with 2 Single Quote
	''' </summary>
	''' <param name="fileName">The name of the file to be saved. When file has the same name, a backup copy is kept as "MyFile_bckp.csv"</param>
	''' <param name="newFileName">The name of the file to replace the first one when same</param>
	''' <param name="sourceEnc">the encodng of the file to be read</param>
	Public Sub SaveAsANSI(ByVal fileName As String, ByVal newFileName As String, Optional sourceEnc As System.Text.Encoding = Nothing)
		Try
			If IsNothing(fileName) Then Throw New ArgumentNullException("fileName")
			Dim targetEnc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Windows-1255")
			If IsNothing(sourceEnc) Then
				sourceEnc = System.Text.Encoding.UTF8
			End If
			If File.Exists(fileName) Then
				' The name comparison is ordinal and case-sensitive, so paths that differ only in
				' letter case take the branch that makes no backup.
				If fileName.Equals(newFileName) Then
					Dim BckpFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(fileName), System.IO.Path.GetFileNameWithoutExtension(fileName) & "_bckp" & System.IO.Path.GetExtension(fileName))
					If File.Exists(BckpFileName) Then
						File.Delete(BckpFileName)
					End If
					File.Copy(fileName, BckpFileName)
					File.Delete(fileName)
					' dump file content, this time with no BOM
					File.WriteAllText(newFileName, File.ReadAllText(BckpFileName, sourceEnc).Replace("""", "''"), targetEnc)
				Else
					File.WriteAllText(newFileName, File.ReadAllText(fileName, sourceEnc).Replace("""", "''"), targetEnc)
				End If
			End If
		Catch OuterEx As Exception
			Debug.Print(OuterEx.Message)
			Throw
		End Try
	End Sub
End Module
