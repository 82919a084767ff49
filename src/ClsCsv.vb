' Shared helpers that move DataGridView contents to and from CSV files in code page 932, copy a
' directory tree with an optional progress callback, and count the files under a directory. The
' methods keep no state between calls. The writer wraps every field in double quotes, and the
' reader is set to accept quoted fields, both in the same encoding. CopyDirectory passes its
' progress counters by reference through each recursive call, so counting continues across
' subfolders.
Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

Public Class ClsCsv

    ''' <summary>
    ''' Csvファイルを読み込み、DataGridViewに表示する。
    ''' </summary>
    ''' <param name="tempDgv">結果表示するDataGridView</param>
    ''' <param name="strFileName">Csvファイル名</param>
    Public Shared Function readCsvToGrid(ByVal tempDgv As DataGridView, ByVal strFileName As String) As Boolean
        ' The result is True only if every line was read; any exception, such as for a missing
        ' file, is caught and turns the result to False.
        readCsvToGrid = True

        Dim oParser As TextFieldParser = Nothing
        Try
            ' 読み込みはシフトJISで行う
            oParser = New TextFieldParser(strFileName, Encoding.GetEncoding(932))
            oParser.TextFieldType = FieldType.Delimited
            oParser.Delimiters = New String() {","}
            oParser.HasFieldsEnclosedInQuotes = True
            ' Quoted fields may contain commas, and spaces around each field are trimmed.
            oParser.TrimWhiteSpace = True

            ' Existing rows are cleared first, so if reading fails part way, the rows already
            ' added stay in the grid.
            tempDgv.Rows.Clear()
            While Not oParser.EndOfData
                Dim strColValue() As String
                ' ReadFields returns one record's fields in order, and Rows.Add places them in
                ' successive cells of a new row.
                strColValue = oParser.ReadFields

                ' 行追加
                tempDgv.Rows.Add(strColValue)
            End While
            oParser.Close()
            Return True


        Catch ex As Exception
            If oParser IsNot Nothing Then oParser.Close()
            readCsvToGrid = False

        End Try

    End Function

    ''' <summary>
    ''' GridビューのデータをCsvファイルに保存する
    ''' </summary>
    ''' <param name="tempDgv">保存元のDataGridView</param>
    ''' <param name="strFilePath">保存先パス</param>
    ''' <param name="bIsTitle">タイトル行を保存する場合はTrueを入れる</param>
    ''' <returns>成功時：保存完了　失敗時：エラーメッセージ</returns>
    Public Shared Function SaveToCsv(ByVal tempDgv As DataGridView, ByVal strFilePath As String, _
                                     ByVal bIsTitle As Boolean) As String
        Try
            ' Failures are returned as message text instead of thrown, so the caller always gets a
            ' string to show.
            If tempDgv.Rows.Count = 0 Then
                Return "データがありません。"
            End If

            If strFilePath = "" Then
                Return "ファイルパスが入力されてません。"
            End If

            Dim sb As New StringBuilder
            ' タイトル情報保存
            If bIsTitle Then
                For i As Integer = 0 To tempDgv.Columns.Count - 1
                    ' The first column gets no leading comma and the last one ends the line with
                    ' CRLF; for headers A, B and C this writes "A","B","C" followed by a line
                    ' break.
                    Select Case i
                        Case 0
                            sb.Append("""" + tempDgv.Columns(i).HeaderText.ToString + """")
                        Case tempDgv.Columns.Count - 1
                            sb.Append(",""" + tempDgv.Columns(i).HeaderText.ToString + """" + vbCrLf)
                        Case Else
                            sb.Append(",""" + tempDgv.Columns(i).HeaderText.ToString + """")
                    End Select
                Next
            End If

            ' Each cell is written quoted, in the same column order as the header.
            For i As Integer = 0 To tempDgv.Rows.Count - 1
                For y As Integer = 0 To tempDgv.Columns.Count - 1
                    Select Case y
                        Case 0
                            ' An empty cell has Value Nothing, which Convert.ToString writes as "".
                            sb.Append("""" + Convert.ToString(tempDgv.Rows(i).Cells(y).Value) + """")
                        Case tempDgv.Columns.Count - 1
                            sb.Append(",""" + Convert.ToString(tempDgv.Rows(i).Cells(y).Value) + """" + vbCrLf)
                        Case Else
                            sb.Append(",""" + Convert.ToString(tempDgv.Rows(i).Cells(y).Value) + """")
                    End Select
                Next
            Next
            ' False overwrites any existing file rather than appending to it.
            Using sw As New StreamWriter( _
                strFilePath, _
                False, _
                System.Text.Encoding.GetEncoding(932))

                sw.Write(sb.ToString())
            End Using

            Return "保存が完了しました。"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' フォルダーコピー
    ''' </summary>
    Public Shared Sub CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String, _
                                    Optional ByVal strFuncName As String = "", Optional ByVal objCtrl As Object = Nothing, _
                                    Optional ByRef iCnt As Integer = -1, Optional ByVal iStep As Integer = 0, Optional ByRef iVal As Integer = 0)
        ' Attributes are copied from the source only when the destination folder is newly created.
        If Not System.IO.Directory.Exists(destDirName) Then
            System.IO.Directory.CreateDirectory(destDirName)
            System.IO.File.SetAttributes(destDirName, System.IO.File.GetAttributes(sourceDirName))
        End If

        ' A trailing separator is added so that file and folder names can be appended by plain
        ' concatenation.
        If (destDirName(destDirName.Length - 1) <> System.IO.Path.DirectorySeparatorChar) Then
            destDirName = destDirName + System.IO.Path.DirectorySeparatorChar
        End If

        'コピー元のディレクトリにあるファイルをコピー
        Dim fileName As String
        For Each fileName In System.IO.Directory.GetFiles(sourceDirName)
            ' Files with the same name in the destination are overwritten.
            System.IO.File.Copy(fileName, destDirName + System.IO.Path.GetFileName(fileName), True)
            ' An iCnt of -1 turns progress off. Otherwise iCnt counts files since the last report,
            ' and once it exceeds iStep, iVal rises by one and is passed to the method strFuncName
            ' on objCtrl. With iStep 2 and iCnt starting at 0, the third file makes iCnt 3, so
            ' iVal becomes 1 and iCnt resets, giving one report every three files.
            If iCnt <> -1 Then
                iCnt = iCnt + 1
                If iStep < iCnt Then
                    iVal = iVal + 1
                    CallByName(objCtrl, strFuncName, CallType.Method, iVal)
                    iCnt = 0
                End If
            End If
        Next

        'コピー元のディレクトリにあるディレクトリについて、再帰的に呼び出す
        Dim dirName As String
        For Each dirName In System.IO.Directory.GetDirectories(sourceDirName)
            ' Passing iCnt and iVal by reference keeps one running count across the whole tree.
            ' The plain call leaves iCnt at its default of -1, so subfolders also skip progress.
            If iCnt <> -1 Then
                CopyDirectory(dirName, destDirName + System.IO.Path.GetFileName(dirName), strFuncName, objCtrl, iCnt, iStep, iVal)
            Else
                CopyDirectory(dirName, destDirName + System.IO.Path.GetFileName(dirName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' フォルダー内のファイル数を取得する
    ''' </summary>
    ''' <param name="strTargetDir">検査対象１階層ファイルパス</param>
    Public Shared Function getFileCount(ByVal strTargetDir As String) As ULong
        getFileCount = 0
        ' Files in every subfolder are counted, and any exception from GetFiles, such as for a
        ' missing folder, reaches the caller.
        For Each sPath As String In System.IO.Directory.GetFiles(strTargetDir, "*", System.IO.SearchOption.AllDirectories)
            getFileCount += 1
        Next
    End Function
End Class
