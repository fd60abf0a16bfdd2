''' <summary>
''' ChangeCubeTemplate, which the language menu calls after a change of language (as the
''' template copy that 010 and 040 make at their start): the chosen language's
''' CubeTemplate.xml becomes the user's copy. A missing template leaves the copy as it is.
''' </summary>
Friend Module CubeTemplates
    Public Sub ChangeCubeTemplate()
        Try
            Dim source As String = Registration.TemplatePath & "\" & Registration.LangSettings & "\CubeTemplate.xml"
            source = Left(source, 1) & Replace(source.Substring(1), "\\", "\")
            Dim target As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\IXRERIA\Melvotix17\CubeTemplate.xml"
            IO.File.Copy(source, target, True)
        Catch ex As Exception
        End Try
    End Sub
End Module
