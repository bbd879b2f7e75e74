Partial Public Class frmAboutMe

#Region "  画面　リスナー　"

    'OK button
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'キャンセル button 押下
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'フォーム　ロード
    Private Sub frmAboutMe_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        ' Location is the path of the executing assembly's file, and GetVersionInfo reads it again
        ' for each field.
        Dim Assembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ProgramName.Text = FileVersionInfo.GetVersionInfo(Assembly.Location).ProductName
        Version.Text = "Version " & FileVersionInfo.GetVersionInfo(Assembly.Location).FileMajorPart & "." &
                                    FileVersionInfo.GetVersionInfo(Assembly.Location).FileMinorPart & "." &
                                    FileVersionInfo.GetVersionInfo(Assembly.Location).FileBuildPart
        RunTime.Text = "RunTime Library：　.NET Framework 4"
        Copyright.Text = "Copyright(C) By " & FileVersionInfo.GetVersionInfo(Assembly.Location).LegalCopyright
        Assembly = Nothing

        ProductLabel.Text = "翻訳の小道具 xTerminology シリーズ"
    End Sub

    'OK button 押下
    Private Sub OKbutton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKbutton.Click
        Me.Close()
    End Sub
#End Region

End Class
