' A form that loads a text file into DataGridView1 through ClsCsv.readCsvToGrid and writes the
' grid back out through ClsCsv.SaveToCsv. m_clsXmlConf remembers the last open and save paths.
' Form1_Load copies them into the two text boxes. Each button handler passes its text box path to
' a dialog helper, which returns the chosen path or the previous one and reports the outcome
' through a ByRef DialogResult. The remembered path is updated, and saveXML called, only after the
' file step succeeds.
Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Created in Form1_Load; both click handlers read and write OpenPath and SavePath on it, so it
    ''' must exist before either button is used.
    ''' </summary>
    Private m_clsXmlConf As clsXML

    '-----------------------------------------------------------
    ' フォームロード
    '-----------------------------------------------------------
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.m_clsXmlConf = New clsXML
        ' Seeding the text boxes means the first dialog opens at the previously used location.
        Me.TxFilePath.Text = Me.m_clsXmlConf.OpenPath
        Me.TxSavePath.Text = Me.m_clsXmlConf.SavePath
    End Sub

    '-----------------------------------------------------------
    ' データ取込みボタンクリック
    '-----------------------------------------------------------
    Private Sub BtImport_Click(sender As Object, e As EventArgs) Handles BtImport.Click
        Dim blRet As Boolean
        Dim iDlgRtn As DialogResult

        ' On cancel the helper returns the path it was given, so the text box keeps its old value.
        Me.TxFilePath.Text = selectOpenFileDialog(Me.TxFilePath.Text, iDlgRtn)
        ' An exception inside the helper is also reported as Cancel, so nothing is read in that
        ' case.
        If iDlgRtn <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' ファイル取込み
        blRet = ClsCsv.readCsvToGrid(Me.DataGridView1, Me.TxFilePath.Text)

        ' 正常に取込みが完了した場合、XMLへ保存
        If blRet Then
            ' Only a read that returns True changes the remembered open path; a failed read leaves
            ' the stored value as it was.
            Me.m_clsXmlConf.OpenPath = Me.TxFilePath.Text
            Me.m_clsXmlConf.saveXML(Nothing)
        End If
        Exit Sub
    End Sub

    '-----------------------------------------------------------
    ' データ保存ボタンクリック
    '-----------------------------------------------------------
    Private Sub BtSave_Click(sender As Object, e As EventArgs) Handles BtSave.Click
        Dim strMsg As String
        Dim iDlgRtn As DialogResult

        ' Same pattern as the import handler: a cancelled dialog leaves the text box unchanged and
        ' exits before writing.
        Me.TxSavePath.Text = selectSaveFileDialog(Me.TxSavePath.Text, iDlgRtn)
        If iDlgRtn <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' ファイル保存
        strMsg = ClsCsv.SaveToCsv(Me.DataGridView1, Me.TxSavePath.Text, False)

        ' 正常に保存が完了した場合、XMLへ保存
        If strMsg = "保存が完了しました。" Then
            ' Success is detected by an exact match against the returned message text, so any
            ' other wording from SaveToCsv skips storing the path while still being shown to the
            ' user.
            Me.m_clsXmlConf.SavePath = Me.TxSavePath.Text
            Me.m_clsXmlConf.saveXML(Nothing)
        End If

        ' 保存結果を表示
        MessageBox.Show(strMsg)

        Exit Sub
    End Sub

    '-----------------------------------------------------------
    ' ファイルオープンダイアログ
    '-----------------------------------------------------------
    Private Function selectOpenFileDialog(ByVal strBeforePath As String, ByRef iDlgRtn As DialogResult) As String
        ' A new dialog is created on each call and disposed in Finally, so no state carries over
        ' between calls apart from the path passed in.
        Dim openFileDialog1 As New OpenFileDialog()
        Dim strRtn As String = ""

        Try
            '初期表示するディレクトリの設定
            If (strBeforePath = "") Then
                openFileDialog1.InitialDirectory = "C:\"

                '初期表示するファイル名の設定
                openFileDialog1.FileName = Path.GetFileName("TARGET.TXT")

            Else
                ' For example, "D:\data\in.txt" gives InitialDirectory "D:\data" and FileName
                ' "in.txt".
                openFileDialog1.InitialDirectory = Path.GetDirectoryName(strBeforePath)

                '初期表示するファイル名の設定（前回の設定を保持）
                openFileDialog1.FileName = Path.GetFileName(strBeforePath)
            End If

            '[ファイルの種類]横のコンボボックスで表示するファイル名フィルタの設定
            '"|"で区切り、表示名称とファイルフィルタを交互に指定。
            openFileDialog1.Filter = "TXTファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

            '[ファイルの種類]に表示する文字列のインデックス番号を指定。
            '指定したインデックス番号のフィルタが、ダイアログが開かれたときに選択される。
            openFileDialog1.FilterIndex = 1

            'ダイアログのタイトルを指定する
            openFileDialog1.Title = "開くファイルを選択してください"

            'ダイアログを閉じる前に現在のディレクトリを復元する
            openFileDialog1.RestoreDirectory = True

            '存在しないファイルを選択されると警告を出す（デフォルトは「True」）
            openFileDialog1.CheckFileExists = True

            'パスの存在チェックを行う
            openFileDialog1.CheckPathExists = True

            'ダイアログを表示する
            iDlgRtn = openFileDialog1.ShowDialog()
            If iDlgRtn = Windows.Forms.DialogResult.OK Then
                strRtn = openFileDialog1.FileName
            Else
                ' Handing back the previous path lets callers assign the result unconditionally.
                strRtn = strBeforePath
            End If

            Return strRtn

        Catch ex As Exception
            ' The failure is reported as Cancel after the message box is shown, so callers take
            ' their early exit.
            iDlgRtn = Windows.Forms.DialogResult.Cancel
            MessageBox.Show(ex.Message)
            Return strRtn
        Finally
            openFileDialog1.Dispose()
        End Try

    End Function

    '-----------------------------------------------------------
    ' ファイル保存ダイアログ
    '-----------------------------------------------------------
    Private Function selectSaveFileDialog(ByVal strBeforePath As String, ByRef iDlgRtn As DialogResult) As String
        ' Mirrors selectOpenFileDialog, except that an empty previous path gives a blank file name
        ' and existing files trigger an overwrite prompt instead of an existence check.
        Dim sfd As New SaveFileDialog()
        Dim strRtn As String = ""

        Try
            '初期表示するディレクトリの設定
            If (strBeforePath = "") Then
                sfd.InitialDirectory = "C:\"

                '初期表示するファイル名の設定
                sfd.FileName = ""

            Else
                sfd.InitialDirectory = Path.GetDirectoryName(strBeforePath)

                '初期表示するファイル名の設定（前回の設定を保持）
                sfd.FileName = Path.GetFileName(strBeforePath)
            End If

            '[ファイルの種類]横のコンボボックスで表示するファイル名フィルタの設定
            '"|"で区切り、表示名称とファイルフィルタを交互に指定。
            sfd.Filter = "TXTファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"

            '[ファイルの種類]に表示する文字列のインデックス番号を指定。
            '指定したインデックス番号のフィルタが、ダイアログが開かれたときに選択される。
            sfd.FilterIndex = 1

            'ダイアログのタイトルを指定する
            sfd.Title = "保存先のファイルを選択してください"

            'ダイアログを閉じる前に現在のディレクトリを復元する
            sfd.RestoreDirectory = True

            '既に存在するファイルを指定している場合上書き確認メッセージ（デフォルトは「True」）
            sfd.OverwritePrompt = True

            'パスの存在チェックを行う
            sfd.CheckPathExists = True

            'ダイアログを表示する
            iDlgRtn = sfd.ShowDialog()
            If iDlgRtn = Windows.Forms.DialogResult.OK Then
                strRtn = sfd.FileName
            Else
                strRtn = strBeforePath
            End If

            Return strRtn

        Catch ex As Exception
            ' As in the open helper, an exception becomes Cancel so BtSave_Click does not write.
            iDlgRtn = Windows.Forms.DialogResult.Cancel
            MessageBox.Show(ex.Message)
            Return strRtn
        Finally
            sfd.Dispose()
        End Try

    End Function

End Class
