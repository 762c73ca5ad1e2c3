' Builds an export file from the main form's current word list or from its selected rows, in one
' of four formats: HTML, Unicode text, a Base64-encoded recite file, or an XML study-list backup.
' DoExport picks the writer from the radio buttons. Each writer asks ShowFileSaveDlg for a path
' and then calls GenerateList, which filters and clones the source items and fills each clone's
' userExp with an explanation. The owning FrmMain is read throughout, and conjugation lookups go
' through its shared cgFetch state. The dialog closes only when the chosen writer returns True.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Peldatia.FrDataBase

Public Class FrmExport
    ''' <summary>
    ''' Owner form, holding the lists, list cache, status and the dictionary and conjugation
    ''' fetchers that every export reads.
    ''' </summary>
    Private motherForm As FrmMain
    ''' <summary>
    ''' Used as the default file name and inside the recite file's header line.
    ''' </summary>
    Public ListTitle As String
    ''' <summary>
    ''' Compared with Status.ListStatuses.StudyList to allow the XML option.
    ''' </summary>
    Public ListType As Integer
    Sub New(ByVal mother As FrmMain, ByVal _listTitle As String, ByVal _listType As Integer)

        ' 此调用是 Windows 窗体设计器所必需的。
        Me.Font = SystemFonts.MessageBoxFont
        InitializeComponent()
        motherForm = mother
        ListTitle = _listTitle
        ListType = _listType
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    ''' <summary>
    ''' Returns clones of the live, category-matching items, so writing userExp never touches the
    ''' main form's lists. With needExp False the clones keep their stored userExp and no lookups
    ''' run.
    ''' </summary>
    Private Function GenerateList(ByVal needExp As Boolean) As List(Of CustomizeListItemSQL)

        Dim hasErrorIE As Boolean = False
        Dim LsourceList As List(Of CustomizeListItemSQL) = Nothing 'Source
        Dim ListExporting As New List(Of CustomizeListItemSQL)
        Dim isSimple As Boolean = rbSimple.Checked
        ' The selected-only path maps ListView indices to the main form's item cache, whose Tag
        ' holds the list item. The other path takes the whole list named by the current
        ' ListStatus.
        If cbExportSelected.Checked Then
            LsourceList = New List(Of CustomizeListItemSQL)
            For Each selIndex As Integer In motherForm.ListView.SelectedIndices
                LsourceList.Add(CType(motherForm.myListCache(selIndex).Tag, CustomizeListItemSQL))
            Next
        Else

            Select Case motherForm.myStatus.ListStatus
                Case Status.ListStatuses.StudyList
                    LsourceList = motherForm.myLists.StudyList
                Case Status.ListStatuses.AnnoList
                    LsourceList = motherForm.myLists.AnnoList
                Case Status.ListStatuses.HisList
                    LsourceList = motherForm.myLists.HisList
                Case Status.ListStatuses.CusList
                    LsourceList = motherForm.myLists.CusWordList
            End Select
        End If
        Dim FormalWordItem As CustomizeListItemSQL

        For Each sourceItem As CustomizeListItemSQL In LsourceList
            ' Tombstoned items are skipped. A CurrentStudyListCatID of -1 accepts every category;
            ' any other ID keeps only items whose CategoryTag contains it.
            If sourceItem.Tombstone = False _
                AndAlso (motherForm.myStatus.CurrentStudyListCatID = -1 OrElse sourceItem.CategoryTag.Contains(motherForm.myStatus.CurrentStudyListCatID)) Then

                FormalWordItem = sourceItem.GetClone

                ' This is called on the clone's index before any explanation lookup uses it.
                CustomizeSQL.GetRealDbIdx(FormalWordItem.dbidx, motherForm.DicFetch, motherForm.cgFetch)
                Dim explain As String
                If needExp Then
                    Try
                        ' Four cases are tried in order: conjugation entries, RecordType -999
                        ' items that carry their own userExp, the simplified explanation, and
                        ' otherwise the full HTML explanation with its copy buttons removed and
                        ' then filtered.
                        If FormalWordItem.dbidx.IsCg Then
                            ' The order matters here: GetCGDATA loads the shared currentCGData
                            ' first, WhichCg is set on it next, and only then does CG_Generate
                            ' read it. The tense name becomes the prefix of the text.
                            motherForm.cgFetch.GetCGDATA(0, FormalWordItem.dbidx, False)
                            motherForm.cgFetch.currentCGData.WhichCg = FormalWordItem.dbidx.WhichCg
                            Dim tenseName As String = motherForm.cgFetch.CG_Name(motherForm.cgFetch.GetCgListIdx(FormalWordItem.dbidx.WhichCg))
                            explain = tenseName + motherForm.cgFetch.CG_Generate(True, motherForm.cgFetch.currentCGData)
                        ElseIf FormalWordItem.dbidx.RecordType = -999 Then
                            explain = FormalWordItem.userExp
                            ' A missing user explanation becomes an empty string, so the note can
                            ' still be appended below.
                            If explain = Nothing Then
                                explain = ""
                            End If
                        ElseIf isSimple Then
                            explain = motherForm.DicFetch.GetExplainSimplify(FormalWordItem.dbidx)
                        Else
                            Dim exp As String = motherForm.DicFetch.GetHTMLExplain(FormalWordItem.dbidx, DicHTMLLayout.ExpFrameStyle.Desktop, False, True)
                            'Remove buttons. for save no exp.
                            Dim copyButtonPattern = "<button\s+class=""ha-copy""[^>]*>[\s\S]*?</button>"
                            ' The pattern is lazy, so each match removes one copy button and no
                            ' text between two of them.
                            exp = Regex.Replace(exp, copyButtonPattern, "")
                            explain = DicData.FilterHTML(exp, False)
                        End If
                        ' A fresh item with the same index is used to look up the user's
                        ' annotation. If one exists, it is appended after a label, with CRLF and
                        ' LF turned into <br>.
                        Dim NoteItem As New CustomizeListItemSQL(FormalWordItem.dbidx)
                        If motherForm.myLists.SqlGetAnnoListItem(NoteItem) Then
                            If NoteItem.userExp <> Nothing Then
                                explain &= "<br>" & My.Resources.Frm144_NoteInEXP & "<br>" & NoteItem.userExp.Replace(vbCrLf, "<br>").Replace(vbLf, "<br>")
                            End If
                        End If
                        'Add user's anno 
                        FormalWordItem.userExp = explain
                    Catch ex As Exception
                        ' The error is only flagged, and the item is still added below with
                        ' whatever userExp its clone had. One warning is shown after the loop
                        ' instead of one per failure.
                        hasErrorIE = True
                    End Try
                End If
                ListExporting.Add(FormalWordItem)
            End If
        Next

        If hasErrorIE Then
            MsgBox("有错误发生，部分单词可能没有被正常导出。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "德语助手  ")
        End If

        Return ListExporting
    End Function

    ''' <summary>
    ''' The HTML exporter builds explanations and passes word, explanation, add time and rating for
    ''' each item to StudyListSaveHTMLClass, which writes the file. Any exception shows its text and
    ''' returns False, so the dialog stays open.
    ''' </summary>
    Private Function SaveHtml() As Boolean

        ' A cancelled dialog returns Nothing, so no list is generated and the form stays open.
        Dim selectedFilename As String = ShowFileSaveDlg("Html File |*.html;*.htm|所有文件 (*.*)|*.*", "htm")
        If selectedFilename = Nothing Then Return False

        Try
            Dim Exporting As List(Of CustomizeListItemSQL) = GenerateList(True)
            Dim tmpHTMLStudyListExporting As New StudyListSaveHTMLClass

            'Write to htm file:
            For wordCnt As Integer = 0 To Exporting.Count - 1
                Dim item As CustomizeListItemSQL = Exporting(wordCnt)
                tmpHTMLStudyListExporting.AddWord(item.Word, item.userExp, item.ItemAddtime.ToString, item.Rating)
            Next
            tmpHTMLStudyListExporting.WriteFile(selectedFilename)
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The text exporter writes one line per word in UTF-16 as "word@explanation". The explanation
    ''' is filtered from HTML, and every CRLF, LF and CR becomes "@" so each entry stays on one
    ''' line.
    ''' </summary>
    Private Function SaveTxt() As Boolean

        Dim selectedFilename As String = ShowFileSaveDlg("文本文件 (Unicode) |*.txt", "txt")
        If selectedFilename = Nothing Then Return False

        Dim Exporting As List(Of CustomizeListItemSQL) = GenerateList(True)

        Try
            'Create a writer and open the file
            Using mywriter As New StreamWriter(New FileStream(selectedFilename, FileMode.Create, FileAccess.Write, FileShare.None), System.Text.Encoding.Unicode)
                ' The upper bound caps output at 501 items. With 3 items, Min(2, 500) = 2 and all
                ' three lines are written. With 1000 items only indices 0 through 500 are written.
                ' With 0 items the bound is -1 and nothing is written.
                For wordCnt As Integer = 0 To Math.Min(Exporting.Count - 1, 500)
                    Dim item As CustomizeListItemSQL = Exporting(wordCnt)

                    mywriter.WriteLine(item.Word & "@" &
                               DicData.FilterHTML(item.userExp, True).Replace(vbCrLf, "@").Replace(vbLf, "@").Replace(vbCr, "@").Replace("&nbsp;", " "))
                Next
                MsgBox("导出成功。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
                mywriter.Close()
                Return True
            End Using
        Catch E As Exception
            MsgBox(E.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)

        End Try

    End Function

    Private Function SaveRecite() As Boolean

        Dim selectedFilename As String = ShowFileSaveDlg("法语助手单词记忆文件|*.rev", "rev")
        If selectedFilename = Nothing Then Return False

        Dim Exporting As List(Of CustomizeListItemSQL) = GenerateList(True)

        Try
            'Create a writer and open the file
            Using mywriter As New StreamWriter(New FileStream(selectedFilename, FileMode.Create, FileAccess.Write, FileShare.None), System.Text.Encoding.Unicode)
                ' The header line has the form "1@title-time@StudyList". Every following line
                ' holds a plain word, an "@", and an encoded explanation.
                mywriter.WriteLine("1@" & ListTitle & "-" & Now.ToString & "@StudyList")
                'appinfo@listname@listnativename
                For wordCnt As Integer = 0 To Exporting.Count - 1
                    Dim item As CustomizeListItemSQL = Exporting(wordCnt)
                    ' Before encoding, CRLF becomes ", " and a lone LF or CR becomes two spaces.
                    ' Because the Base64 output contains no "@", the word and explanation stay
                    ' separable.
                    mywriter.WriteLine(item.Word & "@" &
                               EncodeRev(DicData.FilterHTML(item.userExp, False).Replace(vbCrLf, ", ").Replace(vbLf, "  ").Replace(vbCr, "  ")))
                Next
                MsgBox("导出成功！ 您可以在法语助手迷你背单词中选择刚才导出的词库。", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information)
                mywriter.Close()
                Return True
            End Using
        Catch E As Exception
            MsgBox(E.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical)

        End Try
    End Function
    ''' <summary>
    ''' Encodes the text as UTF-7 bytes and then as Base64. A reader must reverse both steps in that
    ''' order.
    ''' </summary>
    Private Function EncodeRev(ByVal WordToEncode As String) As String
        Dim EncData_byte() As Byte

        EncData_byte = System.Text.Encoding.UTF7.GetBytes(WordToEncode)
        Return Convert.ToBase64String(EncData_byte)

    End Function

    Private Function ExportStudyListXml() As Boolean
        Dim selectedFilename As String = ShowFileSaveDlg("法语助手导出生词本|*.xml", "xml", "Peldatia_Study_" & Now.ToString("yyyy-M-dd"))
        If selectedFilename = Nothing Then Return False

        Try
            ' False is passed, because the backup stores items as they are, without building
            ' explanations.
            Dim Exporting As List(Of CustomizeListItemSQL) = GenerateList(False)

            Dim expXmlDoc As New Xml.XmlDocument
            expXmlDoc.LoadXml("<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>" _
                      & "<Peldatia_Backup BackupFileVersion=""2.0"">" _
                      & "<StudyLists></StudyLists>" _
                      & "<Annotations></Annotations>" _
                      & "<CustomWords></CustomWords>" _
                      & "<StudyCategory></StudyCategory></Peldatia_Backup>")

            ' The skeleton document is handed to the list manager before the study items are
            ' added.
            motherForm.myLists.SetStudyCategoryLegacy(expXmlDoc)

            Dim xpStudyListBackuperNode As Xml.XmlNode = expXmlDoc.SelectSingleNode("/Peldatia_Backup/StudyLists")
            ' Since the skeleton always contains StudyLists, the Else branch runs and just empties
            ' that node. The create branch covers a document without it.
            If xpStudyListBackuperNode Is Nothing Then
                Dim backupNode As Xml.XmlNode = expXmlDoc.SelectSingleNode("/Peldatia_Backup")
                xpStudyListBackuperNode = expXmlDoc.CreateNode(Xml.XmlNodeType.Element, "StudyLists", Nothing)
                backupNode.AppendChild(xpStudyListBackuperNode)
            Else
                xpStudyListBackuperNode.RemoveAll()
            End If

            Dim xmlStudyListBackupComment As Xml.XmlNode = expXmlDoc.CreateNode(Xml.XmlNodeType.Comment, Nothing, Nothing)
            xmlStudyListBackupComment.Value = "生词本记录"
            xpStudyListBackuperNode.AppendChild(xmlStudyListBackupComment)

            ' The comment node is appended first, so it precedes the study items inside
            ' StudyLists.
            CustomizeListItemSQL.WriteXMLItemLegacy(expXmlDoc, xpStudyListBackuperNode, Exporting)

            'Save xml doc
            Dim expWriter As New System.Xml.XmlTextWriter(selectedFilename, System.Text.Encoding.UTF8)
            expWriter.Formatting = System.Xml.Formatting.Indented
            expXmlDoc.WriteTo(expWriter)
            expWriter.Close()

            MsgBox("导出成功！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "德语助手  ")
            Return True
        Catch ex As Exception
            MsgBox("备份文件出错：" & ex.ToString, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the chosen path, or Nothing on cancel. When no name is passed, the default is
    ''' ListTitle with the extension.
    ''' </summary>
    Private Function ShowFileSaveDlg(ByVal mFilter As String, ByVal mExt As String, Optional ByVal mFileName As String = Nothing) As String
        Dim SaveFiledlg As New SaveFileDialog
        SaveFiledlg.RestoreDirectory = True
        SaveFiledlg.Filter = mFilter
        SaveFiledlg.DefaultExt = mExt

        If mFileName IsNot Nothing Then
            SaveFiledlg.FileName = mFileName & "." & mExt
        Else
            SaveFiledlg.FileName = ListTitle & "." & mExt
        End If

        Dim tmpSelectedFilename As String
        If SaveFiledlg.ShowDialog() = DialogResult.OK Then
            ' The working directory is reset to the program folder, because the dialog may have
            ' moved it.
            System.IO.Directory.SetCurrentDirectory(Application.StartupPath)
            ' An existing file at the chosen path is deleted before any writer opens it.
            If IO.File.Exists(SaveFiledlg.FileName) Then
                IO.File.Delete(SaveFiledlg.FileName)
            End If
            tmpSelectedFilename = SaveFiledlg.FileName
        Else
            Exit Function
        End If
        Return tmpSelectedFilename
    End Function

    Private Sub FrmExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = FrResource.GetText("FrmExport.Hint")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DoExport()
    End Sub

    ''' <summary>
    ''' Only a True result from the chosen writer closes the form. A cancelled dialog or a failed
    ''' export leaves it open for another attempt.
    ''' </summary>
    Private Sub DoExport()
        Dim exported As Boolean
        If Radio1.Checked Then
            exported = SaveHtml()
        ElseIf Radio2.Checked Then
            exported = SaveTxt()
        ElseIf Radio3.Checked Then
            exported = SaveRecite()
        ElseIf Radio4.Checked Then
            ' XML backup is allowed only for the study list; otherwise exported stays False and
            ' the dialog stays open.
            If ListType = Status.ListStatuses.StudyList Then
                exported = ExportStudyListXml()
            Else
                MsgBox("该选项仅能导出生词本中的单词，请首先选中生词本列表", MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "德语助手  ")
            End If
        End If

        If exported Then Me.Close()

    End Sub

End Class
