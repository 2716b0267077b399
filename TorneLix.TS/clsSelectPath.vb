''' <summary>
''' A user control that pairs a check box, a path text box and a browse button so the user can pick
''' one file or folder. ExistsChangeData works as a dirty flag: the check box, button and text box
''' handlers set it, and the Checked and Path setters clear it. Unchecking the box disables and
''' empties the path. SelectPathMode decides whether the button opens a file dialog or a folder
''' browser, and also sets the button caption.
''' </summary>
Public Class clsSelectPath
    Inherits clsUserControlBase
    Private _dataType As DataType
    Private _selectPathMode As SelectPathMode

    Public Sub FocusToTextBox()
        Me.txtPath.Focus()
    End Sub
    ''' <summary>
    ''' The title goes through FileTitle, so the check box and the text box caption both change.
    ''' </summary>
    Public Sub SetDataTypeByJigyoshoKubun(ByVal dataShubetsu As DataType, ByVal jigyoshoKubun As String)
        Me.FileTitle = clsTSUtil.GetDataTypeName(dataShubetsu, jigyoshoKubun)
        Me._dataType = dataShubetsu
    End Sub
    Public ReadOnly Property DataType As DataType
        Get
            Return Me._dataType
        End Get
    End Property
    Public Property SelectPathMode As SelectPathMode
        Get
            Return Me._selectPathMode
        End Get
        Set(value As SelectPathMode)
            ' A value other than File or Folder is still stored, but the caption stays as it was.
            Select Case value
                Case SelectPathMode.File
                    Me.cmdDialog.CaptionText = "ファイル"
                Case SelectPathMode.Folder
                    Me.cmdDialog.CaptionText = "フォルダ"
            End Select
            Me._selectPathMode = value

        End Set
    End Property
    Public Property FileTitle As String
        Get
            Return Me.chkFileTitle.Text
        End Get
        Set(value As String)
            Me.chkFileTitle.Text = value
            Me.txtPath.CaptionText = value
        End Set
    End Property
    Public Property Checked As Boolean
        Get
            Return Me.chkFileTitle.Checked
        End Get
        Set(value As Boolean)
            Me.chkFileTitle.Checked = value
            ' This must come after the assignment, because a real change raises CheckedChanged,
            ' which sets the flag to True.
            Me.ExistsChangeData = False
        End Set
    End Property
    Public Property Path As String
        Get
            Return Me.txtPath.Text
        End Get
        Set(value As String)
            Me.txtPath.Text = value
            ' The assignment raises TextChanged, which marks the data as changed, so the flag is
            ' cleared only afterwards.
            Me.ExistsChangeData = False
        End Set
    End Property
    Private _existsChangeData As Boolean = False
    Public Property ExistsChangeData As Boolean
        Get
            Return Me._existsChangeData
        End Get
        Set(value As Boolean)
            Me._existsChangeData = value
        End Set
    End Property
    Private Sub chkFileTitle_CheckedChanged(sender As Object, e As EventArgs) Handles chkFileTitle.CheckedChanged
        Me._existsChangeData = True
        ' Clearing the text when the box is unchecked also raises TextChanged.
        Me.txtPath.Enabled = Me.chkFileTitle.Checked
        If Not Me.chkFileTitle.Checked Then
            Me.txtPath.Text = String.Empty
        End If
    End Sub
    Private Sub cmdDialog_Click(sender As Object, e As EventArgs) Handles cmdDialog.Click
        ' The flag is set even when the user cancels the dialog.
        Me._existsChangeData = True
        Select Case Me.SelectPathMode
            Case SelectPathMode.File
                Dim previousDialog As System.Windows.Forms.OpenFileDialog = Me.OpenFileDialog
                ' Inside the initializer, Me.OpenFileDialog still refers to the previous dialog,
                ' so only its RestoreDirectory, DefaultExt and Filter carry over.
                Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog With {
                    .RestoreDirectory = Me.OpenFileDialog.RestoreDirectory,
                    .DefaultExt = Me.OpenFileDialog.DefaultExt,
                    .Filter = Me.OpenFileDialog.Filter
                }
                previousDialog.Dispose()
                Dim folder As String = String.Empty
                ' An existing folder is used as is, and for an existing file its directory is
                ' used. For example, C:\in\a.csv gives C:\in. Any other text falls back to the
                ' desktop.
                If clsFile.gfnFolderExists(Me.txtPath.Text, "情報") Then
                    folder = Me.txtPath.Text
                ElseIf clsFile.gfnFileExists(Me.txtPath.Text, "情報") Then
                    folder = IO.Path.GetDirectoryName(Me.txtPath.Text)
                End If
                If String.IsNullOrEmpty(folder) Then
                    Me.OpenFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                Else
                    Me.OpenFileDialog.InitialDirectory = folder
                End If
                If Me.OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.chkFileTitle.Checked = True
                    ' This is set directly because CheckedChanged does not fire if the box was
                    ' already checked.
                    Me.txtPath.Enabled = True
                    Me.txtPath.Text = Me.OpenFileDialog.FileName
                End If
            Case SelectPathMode.Folder
                ' The folder browser is reused rather than recreated, so it keeps its earlier
                ' settings.
                If Me.FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.chkFileTitle.Checked = True
                    Me.txtPath.Enabled = True
                    Me.txtPath.Text = Me.FolderBrowserDialog.SelectedPath
                End If
        End Select
    End Sub
    Private Sub txtPath_TextChanged(sender As Object, e As EventArgs) Handles txtPath.TextChanged
        Me._existsChangeData = True
    End Sub

End Class
