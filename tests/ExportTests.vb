''' <summary>
''' Drives the export dialog end to end through FrmMain's export button, with Answers filling in the
''' export dialog, the save dialog and the box that follows saving. Export is the shared helper, and
''' StudyMain builds a study list of three words with a note on maison. Each test reads the written
''' file back and checks the HTML, text, recite or XML output. The XML test also expects that format
''' to be refused outside the study list.
''' </summary>
Public Class ExportTests
    ''' <summary>Exports the list shown through the export dialog, as a user does; the file's text, or Nothing when none is written.</summary>
    Friend Shared Function Export(ByVal main As FrmMain, ByVal format As Integer, ByVal ext As String, Optional ByVal full As Boolean = False, Optional ByVal selectedOnly As Boolean = False, Optional ByVal thenAnswer As Action(Of Form) = Nothing) As String
        ' A fresh GUID-named path, so the File.Exists check at the end only sees a file written by
        ' this export.
        Dim file As String = MainWindowTests.TempFile(ext)
        ' The steps run in order on whichever modal window is on top: first the export dialog,
        ' then the save dialog, then the box shown after saving, which is simply closed when no
        ' thenAnswer is given.
        Using New Answers(Sub(f As FrmExport)
                              Dim formats() As RadioButton = {f.Radio1, f.Radio2, f.Radio3, f.Radio4}
                              ' format picks a radio button by position, as these tests use them:
                              ' 0 HTML, 1 text, 2 recite file, 3 XML.
                              formats(format).Checked = True
                              f.rbFull.Checked = full
                              f.cbExportSelected.Checked = selectedOnly
                              f.Button1.PerformClick()
                          End Sub, Answers.SaveAs(file), If(thenAnswer, Sub(box As Form) box.Close()))
            ' The click returns only once the export dialog's modal loop ends, so the file is
            ' finished when Using disposes the ticker.
            main.btnExport.PerformClick()
        End Using
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
    End Function

    ''' <summary>The study list's default group 1 holds maison and suis, not chat; maison has a note.</summary>
    Private Shared Function StudyMain() As FrmMain
        Dim main As FrmMain = MainWindowTests.NewMain(MainWindowTests.TempFile("db"), Status.ListStatuses.StudyList,
                                                      MainWindowTests.Word("maison", "", 2, 1), MainWindowTests.Word("suis", "", 1, 1), MainWindowTests.Word("chat", "", 3))
        ' The note is a notes-list item (2) with the same word, and the exports are expected to
        ' append it under 【我的笔记】.
        main.myLists.SaveItem(MainWindowTests.Word("maison", "要记住的词" & vbCrLf & "第二行", 0), Status.ListStatuses.AnnoList)
        Return main
    End Function

    <Fact>
    Public Sub HtmlHoldsTheFullExplanationWithoutItsButtonAndTheNoteAndWarnsOfAWordNotFound()
        Dim main As FrmMain = StudyMain()
        main.myLists.SaveItem(MainWindowTests.Word("zzz", "", 1), Status.ListStatuses.StudyList)
        Dim warning As String = Nothing
        Dim html As String = Export(main, 0, "htm", full:=True, thenAnswer:=Sub(box As Form) warning = box.Text)
        ' zzz has no dictionary entry, so the title of the box after saving is captured and
        ' compared with the expected warning title.
        Assert.Equal("德语助手  ", warning)
        ' Headword, full explanation and note are joined by <br>, and the note's CRLF has also
        ' become <br>.
        Assert.Contains("<tr><td>maison</td><td>maison<br>n.f. 房子，住宅<br>家，家庭<br>例：Je rentre à la maison. 我回家。<br>【我的笔记】<br>要记住的词<br>第二行</td>", html)
        Assert.DoesNotContain("复制", html)
        Assert.Contains("<tr><td>chat</td>", html)
    End Sub

    <Fact>
    Public Sub TextOfAGroupHoldsItsWordsAndAConjugatedFormWithItsTense()
        Dim main As FrmMain = StudyMain()
        ' The default group's node limits the rows to grouped words, so chat, which has no group,
        ' is expected to be missing from the text.
        main.tvLists.SelectedNode = main.tvLists.Nodes(1).Nodes(0)
        ' Fields are @-separated with a line per word; the conjugated form suis carries its
        ' tense's name and verb, then the six forms.
        Assert.Equal("maison@n.f. 房子，家@【我的笔记】@要记住的词@第二行" & Environment.NewLine & "suis@直陈式现在时 être@suis@es@est@sommes@êtes@sont" & Environment.NewLine,
                     Export(main, 1, "txt"))
    End Sub

    <Fact>
    Public Sub ReciteFileEncodesTheUsersOwnExplanation()
        Dim own As CustomizeListItemSQL = MainWindowTests.Word("bonjour", "自己的解释" & vbCrLf & "第二行", 0)
        own.dbidx.RecordType = -999
        Dim lines() As String = Export(MainWindowTests.NewMain(MainWindowTests.TempFile("db"), Status.ListStatuses.CusList, own), 2, "rev").Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("1@自定义单词-", lines(0))
        Assert.EndsWith("@StudyList", lines(0))
        Dim fields() As String = lines(1).Split("@"c)
        ' The explanation field is base64 of UTF-7 bytes, and its CRLF is expected to read back as
        ' ", ".
        Assert.Equal({"bonjour", "自己的解释, 第二行"}, {fields(0), Text.Encoding.UTF7.GetString(Convert.FromBase64String(fields(1)))})
    End Sub

    <Fact>
    Public Sub XmlBacksUpTheStudyListAndItsGroupsAndIsRefusedElsewhere()
        Dim main As FrmMain = StudyMain()
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(Export(main, 3, "xml"))
        Dim category As Xml.XmlElement = doc.SelectSingleNode("/Peldatia_Backup/StudyCategory/Category")
        Assert.Equal({"1", "默认分组"}, {category.GetAttribute("Id"), category.GetAttribute("Name")})
        Dim items = doc.SelectNodes("/Peldatia_Backup/StudyLists/Item").Cast(Of Xml.XmlElement)
        ' chat has no group, so its Category attribute is the empty join of an empty list, leaving
        ' the trailing space.
        Assert.Equal({"maison 2 1", "suis 1 1", "chat 3 "}, items.Select(Function(e) e.GetAttribute("Word") & " " & e.GetAttribute("Rating") & " " & e.GetAttribute("Category")))

        ' Node 2 is the notes list, where the XML export is expected to end in a message box
        ' instead of a file.
        main.tvLists.SelectedNode = main.tvLists.Nodes(2)
        Dim refusal As String = Nothing
        Using New Answers(Sub(f As FrmExport)
                              f.Radio4.Checked = True
                              f.Button1.PerformClick()
                          End Sub,
                          Sub(messageBox As Form)
                              refusal = messageBox.GetType.Name
                              messageBox.Close()
                          End Sub)
            main.btnExport.PerformClick()
        End Using
        Assert.Equal("MessageBoxForm", refusal)
    End Sub
End Class
