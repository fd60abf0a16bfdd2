' Starts the program in one of several modes chosen by the first command-line argument. Main first
' copies the language-specific cube template into the user's local application data folder. It
' then either shows the menu form or creates a ClMain and calls the single method the mode number
' selects. PrevInstance checks for other running processes of the same name before any of this.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports IXRERIA

Module Main


    <STAThread()>
    Sub Main()
        ' Makes thread principals Windows identities, so later role checks in this process see the
        ' logged-in user.
        AppDomain.CurrentDomain.SetPrincipalPolicy(PrincipalPolicy.WindowsPrincipal)
        If PrevInstance() Then
        End If

        CubeTemplate()
        ' Element 0 is the executable path, so a length below 2 means no arguments were given and
        ' the menu opens.
        Dim _Command() As String = Environment.GetCommandLineArgs()
        If _Command.Length < 2 Then
            Try
                Dim f As New frmMenu
                f.ShowDialog()
                f = Nothing
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            ' The argument string is compared against numeric cases; a value outside 0 to 8
            ' matches nothing and the program simply ends.
            Select Case _Command(1)
                Case 0
                    Dim f As New frmMenu
                    f.ShowDialog()
                    f = Nothing
                Case 1
                    Dim clClass As New IXRERIA.Measures.CreateMeasures.ClMain

                    Try
                        clClass.StandAlone()
                        clClass = Nothing


                    Catch ex As FileLoadException
                        MsgBox(ex.Message)

                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Case 2

                    Dim clClass As New IXRERIA.Measures.CreateMeasures.ClMain
                    Try
                        clClass.SendToXls()
                        clClass = Nothing
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                Case 3
                    Dim v As New IXRERIA.Measures.CreateMeasures.ClMain
                    v.ShowLog()
                    v = Nothing
                Case 4
                    Melvotix.Registration.GetInstallPath = AppDomain.CurrentDomain.BaseDirectory
                Case 5
                    Dim v As New IXRERIA.Measures.CreateMeasures.ClMain
                    v.EditPivotTbl("pivotTable1", 1)
                    v = Nothing
                Case 6
                    Dim v As New IXRERIA.Measures.CreateMeasures.ClMain
                    ' This mode needs at least four arguments; with fewer, the indexing throws and
                    ' nothing here catches it.
                    v.EditMeasure(_Command(2), _Command(3))
                    v = Nothing
                Case 7
                    Dim v As New IXRERIA.Measures.CreateMeasures.ClMain
                    v.RefreshPivot()
                    v = Nothing
                Case 8
                    Dim v As New IXRERIA.Measures.CreateMeasures.ClMain
                    v.ChangeCubeSource

                    v = Nothing


            End Select
        End If

    End Sub
    Function PrevInstance() As Boolean
        Dim p As Process
        ' UBound above 0 means at least two processes share this name.
        If UBound(Process.GetProcessesByName(Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0 Then
            Try
                For Each p In Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
                    ' Only processes with a main window title longer than one character are
                    ' killed.
                    If p.MainWindowTitle.ToString.Length > 1 Then p.Kill()
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Return True
        End If
        Return False
    End Function
    Sub CubeTemplate()

        Try
            Dim DefaultDirCubeTemp As String = Melvotix.Registration.TemplatePath + "\" + Melvotix.Registration.LangSettings + "\CubeTemplate.xml"
            Dim UserDirCubeTemp As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData).ToString + "\IXRERIA\Melvotix17\CubeTemplate.xml"
            ' The first character is kept out of the replacement so a UNC prefix survives, e.g.
            ' "\\srv\\t" becomes "\\srv\t".
            DefaultDirCubeTemp = Left(DefaultDirCubeTemp, 1) + Replace(DefaultDirCubeTemp.Substring(1), "\\", "\")
            UserDirCubeTemp = Replace(UserDirCubeTemp, "\\", "\")

            ' Overwrites any existing user copy; any failure, such as a missing source template,
            ' is ignored and startup continues.
            File.Copy(DefaultDirCubeTemp, UserDirCubeTemp, True)

        Catch ex As Exception

        End Try
    End Sub
End Module
