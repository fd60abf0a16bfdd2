' Collects a cube file path, a cube name, a set name and a folder-copy flag in a modal dialog and
' hands them back through public properties. The constructor translates the captions and prefills
' the path and cube boxes. The file button can replace the path through a save dialog. Each text
' box shows an error icon while it is empty. OK copies the fields into the properties only when
' all three boxes hold text, so callers should read the properties only after ShowDialog returns
' OK.
Imports IXRERIA.Melvotix

Public Class FrmCopyCube

    ''' <summary>
    ''' These fields are filled only by the OK handler; the constructor arguments go to the text
    ''' boxes, not here.
    ''' </summary>
    Private p_File As String
    Private p_Cube As String
    Private p_Name As String
    Private p_CopyFolder As Boolean

    Public Property FileName() As String
        Get
            Return p_File
        End Get
        Set(ByVal Value As String)
            p_File = Value
        End Set
    End Property
    Public Property Cube() As String
        Get
            Return p_Cube
        End Get
        Set(ByVal Value As String)
            p_Cube = Value
        End Set
    End Property
    Public Property SetName() As String
        Get
            Return p_Name
        End Get
        Set(ByVal Value As String)
            p_Name = Value
        End Set
    End Property

    Public Property copyFolder() As Boolean
        Get
            Return p_CopyFolder
        End Get
        Set(ByVal Value As Boolean)
            p_CopyFolder = Value
        End Set
    End Property

    Sub New(ByVal sFile As String, ByVal sCube As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = IXRERIA.LANG.Language.ModLang.TXT(Me.Text, Nothing)
        ' The designer caption itself serves as the lookup key for the translated text.
        Me.LabCube.Text = IXRERIA.LANG.Language.ModLang.TXT(Me.LabCube.Text, Nothing)
        Me.LabSetName.Text = IXRERIA.LANG.Language.ModLang.TXT(Me.LabSetName.Text, Nothing)
        Me.CheckFolder.Text = IXRERIA.LANG.Language.ModLang.TXT(Me.CheckFolder.Text, Nothing)

        ' Assigning a different text raises the TextChanged handlers below, which set or clear the
        ' error icon.
        Me.TxtPath.Text = sFile
        Me.TxtCube.Text = sCube
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Setting DialogResult closes the modal form and leaves the properties unchanged.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' With any box empty the click returns early and the dialog stays open.
        If Me.TxtSetName.Text.Length = 0 Or Me.TxtPath.Text.Length = 0 Or Me.TxtCube.Text.Length = 0 Then Exit Sub
        Me.SetName = Me.TxtSetName.Text
        Me.Cube = Me.TxtCube.Text
        Me.FileName = Me.TxtPath.Text
        Me.copyFolder = Me.CheckFolder.Checked
        ' This is assigned last so every property is set before ShowDialog returns.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub BtnFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFile.Click
        With Me.SaveFileDialog1
            .InitialDirectory = Melvotix.Registration.WorkPath
            .Filter = "Cube Files|*.cub"
            ' CheckFileExists is False, so a file name that does not exist yet is accepted.
            .CheckFileExists = False
            .Title = "Select File"
            ' The path box takes the FileName the dialog holds only when it was closed with OK. If
            ' that value is empty, the path error is raised.
            If .ShowDialog() = DialogResult.OK Then Me.TxtPath.Text = .FileName
        End With
    End Sub

    Private Sub TxtSetName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSetName.TextChanged
        If Me.TxtSetName.Text.Length = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtSetName, LANG.Language.ModLang.TXT("Insert Name", Nothing))
        Else
            ' An empty message removes the error icon from the box.
            Me.ErrorProvider1.SetError(Me.TxtSetName, "")
        End If
    End Sub

    Private Sub TxtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPath.TextChanged
        If Me.TxtPath.Text.Length = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtPath, LANG.Language.ModLang.TXT("Select file", Nothing))
        Else
            Me.ErrorProvider1.SetError(Me.TxtPath, "")
        End If
    End Sub

    Private Sub TxtCube_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCube.TextChanged
        If Me.TxtCube.Text.Length = 0 Then
            Me.ErrorProvider1.SetError(Me.TxtCube, LANG.Language.ModLang.TXT("Insert Cube Name", Nothing))
        Else
            Me.ErrorProvider1.SetError(Me.TxtCube, "")
        End If
    End Sub
End Class
