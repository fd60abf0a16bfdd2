''' <summary>
''' A modal message box driven by the same MsgBoxStyle flags as MsgBox, which can also show an
''' exception. Each ShowDialog overload sets the caption, the body text and Err, then MakeStyle lays
''' out the buttons and picks the gradient colour before ShowModal displays the form. Setting Err or
''' LogFile shows or hides the context-menu items that read from them. Those menu handlers swap the
''' rich text box between the saved original text, parts of the exception and log files read from
''' disk. The form reads and clears the shared Msg.MsgLogBox.ErrorFound flag, and reports its own
''' failures through Msg.MsgLogBox.MsgBox.
''' </summary>
Friend Class frmMsgBox
    Inherits IXRERIA.UI.Forms.frmGradient
    Private _Err As Exception
    ''' <summary>
    ''' Text first placed in the rich text box (the message or Exception.Message), kept so the
    ''' Restore menu item can bring it back after another view has replaced it.
    ''' </summary>
    Private _OriginalText As String
    Public Property Err() As Exception
        Get
            Return Me._Err
        End Get
        Set(ByVal Value As Exception)
            ' The setter also toggles the exception context-menu items, so assigning Nothing
            ' before a plain-text message hides views that would have nothing to read.
            Me._Err = Value
            If IsNothing(Me._Err) Then
                Me.ShowErrorContexItems(False)
            Else
                Me.ShowErrorContexItems(True)
            End If
        End Set
    End Property
    Private Sub ShowErrorContexItems(ByVal Visible As Boolean)
        Me.MenuItemBaseErr.Visible = Visible
        Me.MenuItemBasicErr.Visible = Visible
        Me.MenuItemDetailedErr.Visible = Visible
        Me.MenuItemHelpLink.Visible = Visible
        Me.MenuItemInnerErr.Visible = Visible
        Me.MenuItemSource.Visible = Visible
        Me.MenuItemStackTrace.Visible = Visible
        Me.MenuItemTargetSite.Visible = Visible
    End Sub
    Private _LogFile As String
    Public Property LogFile() As String
        Get
            Return Me._LogFile
        End Get
        Set(ByVal Value As String)
            Me._LogFile = Value
            ' In VB a Nothing string compares equal to "", so both null and empty hide the history
            ' item.
            If Me._LogFile <> "" Then
                Me.MenuItemShowHistory.Visible = True
            Else
                Me.MenuItemShowHistory.Visible = False
            End If
        End Set
    End Property
    Friend Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' TopLevel is set explicitly so the dialog can be shown modally without being parented
        ' into another form.
        Me.TopLevel = True
    End Sub
    Public Overloads Function ShowDialog(ByVal Text As String, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        ' Err is cleared first so the exception menu items are hidden for a plain-text message.
        Me.Err = Nothing
        MyBase.Text = System.Windows.Forms.Application.ProductName
        Me._OriginalText = Text
        Me.RichTextBox1.Text = Me._OriginalText
        Me.MakeStyle(MsgBoxStyle.OKOnly)
        Return ShowModal(OwnerForm)
    End Function
    Public Overloads Function ShowDialog(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        Me.Err = Nothing
        MyBase.Text = System.Windows.Forms.Application.ProductName
        Me._OriginalText = Text
        Me.RichTextBox1.Text = Me._OriginalText
        Me.MakeStyle(MsgBoxStyle)
        Return ShowModal(OwnerForm)
    End Function
    Public Overloads Function ShowDialog(ByVal Text As String, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        Me.Err = Nothing
        ' This overload uses the caller's title as the caption instead of the product name.
        MyBase.Text = Title
        Me._OriginalText = Text
        Me.RichTextBox1.Text = Me._OriginalText
        Me.MakeStyle(MsgBoxStyle)
        Return ShowModal(OwnerForm)
    End Function
    Public Overloads Function ShowDialog(ByVal Exception As System.Exception, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        ' If building or showing the box throws, the failure is shown in a plain MsgBox and the
        ' function falls off the end, returning the default DialogResult (None).
        Try
            Me.Err = Exception
            MyBase.Text = "Error"
            _OriginalText = Exception.Message
            Me.RichTextBox1.Text = Me._OriginalText
            Me.MakeStyle(MsgBoxStyle.OKOnly)
            ' The red colour is set after MakeStyle so it overrides any colour MakeStyle chose
            ' from the icon flags.
            Me.FormGradientColor2 = Color.Red
            Return ShowModal(OwnerForm)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    Public Overloads Function ShowDialog(ByVal Exception As System.Exception, ByVal MsgBoxStyle As MsgBoxStyle, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        Me.Err = Exception
        MyBase.Text = "Error"
        _OriginalText = Exception.Message
        Me.RichTextBox1.Text = Me._OriginalText
        Me.MakeStyle(MsgBoxStyle)
        Me.FormGradientColor2 = Color.Red
        Return ShowModal(OwnerForm)
    End Function
    Public Overloads Function ShowDialog(ByVal Exception As System.Exception, ByVal MsgBoxStyle As MsgBoxStyle, ByVal Title As String, Optional ByVal OwnerForm As System.Windows.Forms.Form = Nothing) As System.Windows.Forms.DialogResult
        Me.Err = Exception
        ' The caller's title is prefixed with "Error - " so exception boxes remain distinguishable
        ' by caption.
        MyBase.Text = "Error - " & Title
        _OriginalText = Exception.Message
        Me.RichTextBox1.Text = Me._OriginalText
        Me.MakeStyle(MsgBoxStyle)
        Me.FormGradientColor2 = Color.Red
        Return ShowModal(OwnerForm)
    End Function
    ''' <summary>
    ''' MyBase.ShowDialog. Under Mono a box asked for on another thread (a run's worker) is shown on the thread of
    ''' the open modal window: Mono's X11 driver lets the worker's own message loop take the X events that the
    ''' window's thread waits for while it scrolls (XplatUIX11.ScrollWindow), and both threads hang.
    ''' </summary>
    Private Function ShowModal(ByVal OwnerForm As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
        ' The redirect is tried only on Mono and only before this form has a window handle.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso Not IsHandleCreated Then
            ' LastOrDefault takes the most recently opened modal, visible form owned by a
            ' different thread.
            Dim ui As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso f.InvokeRequired)
            ' The recursive call runs on that form's thread, where InvokeRequired is false for it,
            ' so the lookup finds nothing and the call falls through to MyBase.ShowDialog.
            If ui IsNot Nothing Then Return CType(ui.Invoke(New Func(Of DialogResult)(Function() ShowModal(OwnerForm))), DialogResult)
        End If
        If Not IsNothing(OwnerForm) Then Return MyBase.ShowDialog(OwnerForm)
        Return MyBase.ShowDialog()
    End Function
    Private Sub MakeStyle(ByVal MsgBoxStyle As MsgBoxStyle)
        Dim sMsgBoxStyle1 As MsgBoxStyle
        Dim sMsgBoxStyle2 As MsgBoxStyle
        Dim sMsgBoxStyle3 As MsgBoxStyle
        Dim sMsgBoxStyle4 As MsgBoxStyle
        Dim sMsgBoxStyle5 As MsgBoxStyle
        ' The style value is split into bands by taking it modulo increasing powers of two and
        ' subtracting the lower bands already found. Mod binds tighter than subtraction here.
        ' Example: YesNo (4) + Question (32) + DefaultButton2 (256) = 292; 292 Mod 8 = 4 (YesNo);
        ' 292 Mod 128 = 36, minus 4 gives 32 (Question); 292 Mod 1024 = 292, minus 36 gives 256
        ' (DefaultButton2).
        sMsgBoxStyle1 = MsgBoxStyle Mod &H8
        sMsgBoxStyle2 = MsgBoxStyle Mod &H80 - sMsgBoxStyle1
        sMsgBoxStyle3 = MsgBoxStyle Mod &H400 - sMsgBoxStyle1 - sMsgBoxStyle2
        sMsgBoxStyle4 = MsgBoxStyle Mod &H2000 - sMsgBoxStyle1 - sMsgBoxStyle2 - sMsgBoxStyle3
        sMsgBoxStyle5 = MsgBoxStyle Mod &H20000 - sMsgBoxStyle1 - sMsgBoxStyle2 - sMsgBoxStyle3 - sMsgBoxStyle4
        Dim sMsgBoxStyle6 As MsgBoxStyle
        sMsgBoxStyle6 = MsgBoxStyle Mod &H100000 - sMsgBoxStyle1 - sMsgBoxStyle2 - sMsgBoxStyle3 - sMsgBoxStyle4 - sMsgBoxStyle5 - sMsgBoxStyle6
        Dim sMsgBoxStyle7 As MsgBoxStyle
        sMsgBoxStyle7 = MsgBoxStyle - sMsgBoxStyle1 - sMsgBoxStyle2 - sMsgBoxStyle3 - sMsgBoxStyle4 - sMsgBoxStyle5
        ' The low three bits choose the button set. The first button of each set gets focus, and
        ' each call passes the total count so widths divide the panel evenly.
        Select Case sMsgBoxStyle1
            Case MsgBoxStyle.OKOnly
                Me.SetButtonLayOut(Me.ButtonOk, 1, 1, True)
            Case MsgBoxStyle.OKCancel
                Me.SetButtonLayOut(Me.ButtonOk, 1, 2, True)
                Me.SetButtonLayOut(Me.ButtonCancel, 2, 2)
            Case MsgBoxStyle.AbortRetryIgnore
                Me.SetButtonLayOut(Me.ButtonAbort, 1, 3, True)
                Me.SetButtonLayOut(Me.ButtonRetry, 2, 3)
                Me.SetButtonLayOut(Me.ButtonIgnore, 3, 3)
            Case MsgBoxStyle.YesNoCancel
                Me.SetButtonLayOut(Me.ButtonYes, 1, 3, True)
                Me.SetButtonLayOut(Me.ButtonNo, 2, 3)
                Me.SetButtonLayOut(Me.ButtonCancel, 3, 3)
            Case MsgBoxStyle.YesNo
                Me.SetButtonLayOut(Me.ButtonYes, 1, 2, True)
                Me.SetButtonLayOut(Me.ButtonNo, 2, 2)
            Case MsgBoxStyle.RetryCancel
                Me.SetButtonLayOut(Me.ButtonRetry, 1, 2, True)
                Me.SetButtonLayOut(Me.ButtonCancel, 2, 2)
            Case Else
                ' Button values 6 and 7 match no set, so no button is laid out and only a beep is
                ' given.
                Beep()
        End Select
        ' The icon band only picks the gradient colour. With no icon flag the colour is left
        ' unchanged.
        Select Case sMsgBoxStyle2
            Case MsgBoxStyle.Critical
                Me.FormGradientColor2 = Color.Red
            Case MsgBoxStyle.Exclamation
                Me.FormGradientColor2 = Color.Orange
            Case MsgBoxStyle.Information
                Me.FormGradientColor2 = Color.Green
            Case MsgBoxStyle.Question
                Me.FormGradientColor2 = Color.Indigo
        End Select
        ' The default-button band is matched but has no effect, so focus stays on the first button
        ' chosen above.
        Select Case sMsgBoxStyle3
            Case MsgBoxStyle.OKOnly
            Case MsgBoxStyle.DefaultButton2
            Case MsgBoxStyle.DefaultButton3
        End Select
    End Sub
    Private Overloads Sub SetButtonLayOut(ByVal [But] As System.Windows.Forms.Button, ByVal Position As Byte, ByVal VisibleButCount As Byte)
        Me.DoSetButtonLayOut([But], Position, VisibleButCount, False)
    End Sub
    Private Overloads Sub SetButtonLayOut(ByVal [But] As System.Windows.Forms.Button, ByVal Position As Byte, ByVal VisibleButCount As Byte, ByVal Focus As Boolean)
        Me.DoSetButtonLayOut([But], Position, VisibleButCount, Focus)
    End Sub
    ''' <summary>
    ''' Buttons are laid out in a row across PanelButtons with an 8-pixel margin around and between
    ''' them. Example: width 300, height 40, three buttons: margins total (1+3)*8 = 32, width
    ''' CInt((300-32)/3) = 89, height 40-16 = 24; x positions are 8, 105 and 202.
    ''' </summary>
    Private Sub DoSetButtonLayOut(ByVal [But] As System.Windows.Forms.Button, ByVal Position As Byte, ByVal VisibleButCount As Byte, ByVal Focus As Boolean)
        Try
            Dim ButLeftIn As Byte = 8
            Dim ButTopIn As Byte = 8
            ' A panel too small to hold one margin drops all margins, so the buttons fill the
            ' panel.
            If Me.PanelButtons.Width <= ButLeftIn Or Me.PanelButtons.Height < ButTopIn Then
                ButLeftIn = 0
                ButTopIn = 0
            End If
            Dim PDominio As Integer = (1 + VisibleButCount) * ButLeftIn
            Dim PAncho As Integer = CInt((Me.PanelButtons.Width - PDominio) / VisibleButCount)
            Dim PAlto As Integer = Me.PanelButtons.Height - 2 * ButTopIn
            With [But]
                .Size = New System.Drawing.Size(PAncho, PAlto)
                .Location = New System.Drawing.Point(ButLeftIn * Position + (Position - 1) * PAncho, ButTopIn)
                .Visible = True
                .TabStop = True
                ' TabIndex follows position, so tabbing moves from left to right.
                .TabIndex = Position - 1
                If Focus = True Then
                    .Focus()
                End If
            End With
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    ''' <summary>
    ''' Every exception-view handler first makes the Restore item visible, then replaces the text. A
    ''' null Err or a null property such as InnerException, Source or HelpLink throws on ToString,
    ''' and the catch shows "Not Available" instead.
    ''' </summary>
    Private Sub MenuItemBasicErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBasicErr.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.Message.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemDetailedErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDetailedErr.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemBaseErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBaseErr.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            ' GetBaseException walks InnerException down to the innermost exception, or returns
            ' Err itself when there is none.
            Me.RichTextBox1.Text = Me.Err.GetBaseException.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemInnerErr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemInnerErr.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.InnerException.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSource.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.Source.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemStackTrace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStackTrace.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.StackTrace.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemTargetSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTargetSite.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.TargetSite.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemHelpLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemHelpLink.Click
        Try
            Me.MenuItemRestoreText.Visible = True
            Me.RichTextBox1.Text = Me.Err.HelpLink.ToString
        Catch ex As Exception
            Me.RichTextBox1.Text = "Not Available"
        End Try
    End Sub
    Private Sub MenuItemShowHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemShowHistory.Click
        Try
            ' The whole log file replaces the box text as Unicode plain text. A missing file
            ' leaves the text and the Restore item unchanged.
            If Not Me._LogFile = "" AndAlso System.IO.File.Exists(Me._LogFile) = True Then
                Me.MenuItemRestoreText.Visible = True
                Me.RichTextBox1.LoadFile(Me._LogFile, RichTextBoxStreamType.UnicodePlainText)
            End If
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub MenuItemOpenLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOpenLogFile.Click
        Me.OpenLogFile()
    End Sub
    ''' <summary>
    ''' The dialog and the load are in separate Try blocks. If the dialog fails or is cancelled,
    ''' sFileName stays unset and the existence check skips the load.
    ''' </summary>
    Private Sub OpenLogFile()
        Dim sFileName As String = ""
        Try
            With Me.OpenFileDialog1
                .RestoreDirectory = False
                ' The initial folder is the Log subfolder next to the executable, from the first
                ' command-line argument.
                .InitialDirectory = System.IO.Path.GetDirectoryName(System.Environment.GetCommandLineArgs(0)) & "\Log"
                If .ShowDialog = DialogResult.OK Then
                    sFileName = .FileName
                End If
            End With
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
        Try
            If System.IO.File.Exists(sFileName) = True Then
                Me.MenuItemRestoreText.Visible = True
                Me.RichTextBox1.LoadFile(sFileName, RichTextBoxStreamType.UnicodePlainText)
            End If
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub MenuItemRestoreText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRestoreText.Click
        ' This undoes any history, log or exception view by going back to the text set in
        ' ShowDialog.
        Me.RichTextBox1.Text = Me._OriginalText
    End Sub
    Private Sub PictureBoxInternet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxInternet.Click
        Me.QuikSendLogsToSupport()
    End Sub
    Private Sub frmMsgBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' While the shared ErrorFound flag is set, the error picture is put in front. Otherwise it
        ' is hidden and the internet picture is brought forward.
        If Msg.MsgLogBox.ErrorFound = True Then
            With PictureBoxError
                .BringToFront()
                .Visible = True
            End With
        Else
            With PictureBoxError
                .Visible = False
            End With
            PictureBoxInternet.BringToFront()
        End If
        ' TopMost keeps the box above other windows, including the application's own forms.
        Me.TopMost = True
    End Sub
    Private Sub PictureBoxError_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxError.DoubleClick
        ' The log name is built as year-MM-dd, padding one-digit months and days with a leading
        ' zero (month 3 becomes "03"), to match the daily error file under Msg.MsgLogBox.LogPath.
        Dim sYear As String = CType(Now.Year, String)
        Dim sMonth As String = CType(Now.Month, String)
        Dim sDay As String = CType(Now.Day, String)
        If sMonth.Length = 1 Then
            sMonth = "0" & sMonth
        End If
        If sDay.Length = 1 Then
            sDay = "0" & sDay
        End If
        Dim sLogFile As String = sYear & "-" & sMonth & "-" & sDay
        Dim sFile As String = Msg.MsgLogBox.LogPath() & [IO].Path.DirectorySeparatorChar & sLogFile & " - Error.txt"
        Try
            Try
                If System.IO.File.Exists(sFile) = True Then
                    Me.MenuItemRestoreText.Visible = True
                    Me.RichTextBox1.LoadFile(sFile, RichTextBoxStreamType.UnicodePlainText)
                End If
            Catch ex As Exception
                Msg.MsgLogBox.MsgBox(ex, False)
            End Try
            ' The flag is cleared after the attempt even when the file is missing or fails to
            ' load, because the inner Try already handled a load failure.
            Msg.MsgLogBox.ErrorFound = False
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try
    End Sub
    Private Sub QuikSendLogsToSupport()

        Try
            ' The transfer form is shown modally with its zip and send buttons hidden. Using
            ' disposes it once it is closed.
            Using f As New frmFileTransferor
                f.ButtonZipFiles.Visible = False
                f.btnSend.Visible = False
                f.ShowDialog(Me)
            End Using
        Catch ex As Exception
            Msg.MsgLogBox.MsgBox(ex, False)
        End Try

    End Sub

End Class
