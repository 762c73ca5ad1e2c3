' Dialog that fills in a caller-supplied list item, either as a new word or as an edit of an
' existing one. The constructor sets up the controls for the list type, loads the categories and,
' when edit text is given, locks the word box. While a new word is typed, a simplified dictionary
' explanation is looked up and kept as the baseline text. On OK, the word, rating, category and
' timestamp are written into the item, and the explanation is stored only if it differs from that
' baseline.
Imports Peldatia.FrDataBase
Public Class FrmAddNew
    Sub New(ByVal type As Status.ListStatuses, ByRef _dicFetch As FrDataBase.DicLibsWindows, ByRef _cusItem As CustomizeListItemSQL, _
            ByVal _editTxt As String, ByRef _studyCat As List(Of StudyCategoryItemSQL), ByVal selectCategoryId As Int64)

        Font = SystemFonts.MessageBoxFont
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        currentDialogType = type
        If type = Status.ListStatuses.StudyList Then
            cbRating.Visible = True
            lbRating.Visible = True
            Me.tbDetail.Enabled = False
        End If
        dicFetch = _dicFetch
        currentItem = _cusItem
        ' Setting SelectedIndex raises cbRating_SelectedIndexChanged, so a stored rating above 0
        ' shows the category controls at once.
        Me.cbRating.SelectedIndex = _cusItem.Rating

        For Each item As StudyCategoryItemSQL In _studyCat
            Me.cbCat.Items.Add(item)
            If item.CategoryId = selectCategoryId Then
                Me.cbCat.SelectedItem = item
            End If
        Next

        ' VB treats Nothing as an empty string here, so an empty edit text also leaves the dialog
        ' in add mode. EditMode is set before tbWord.Text, so the TextChanged event that follows
        ' skips the dictionary lookup and keeps the edit text.
        If _editTxt <> Nothing Then
            EditMode = True
            Me.tbDetail.Text = _editTxt
            Me.cbRating.SelectedIndex = _cusItem.Rating
            Me.tbWord.Text = _cusItem.Word
            Me.tbWord.Enabled = False
        End If
        ' Baseline that btnOk_Click compares against.
        _orgExp = Me.tbDetail.Text
        If type = Status.ListStatuses.AnnoList Then
            Me.lbDetail.Text = "我的笔记"
        End If
    End Sub
    Private currentDialogType As Status.ListStatuses
    Private dicFetch As DicLibsWindows
    Private currentItem As CustomizeListItemSQL
    Private EditMode As Boolean
    Private _orgExp As String


    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        currentItem.Word = Me.tbWord.Text
        ' Unedited dictionary text is therefore not saved as the user's own explanation.
        If _orgExp <> Me.tbDetail.Text Then
            currentItem.userExp = Me.tbDetail.Text
        End If
        currentItem.Rating = cbRating.SelectedIndex
        ' Rating 0 hides the category box, so a category is attached only when a rating is chosen.
        If currentItem.Rating > 0 AndAlso Me.cbCat.SelectedItem IsNot Nothing Then
            Dim catItem As StudyCategoryItemSQL = Me.cbCat.SelectedItem
            currentItem.AddCategory(catItem.CategoryId, False)
        End If

        currentItem.ItemAddtime = Now
        '自定义单词默认增加本地单词
        If currentDialogType = Status.ListStatuses.CusList Then
            currentItem.dbidx.RecordType = -999
        Else
            currentItem.dbidx.LazyLoad = True
        End If

        ' With an empty word, DialogResult stays unset and the dialog remains open.
        If currentItem.Word = "" Then
            MsgBox("单词输入框没有内容。", MsgBoxStyle.Exclamation, Me.Text)
            Return
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub tbWord_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbWord.GotFocus
        SystemCtrl.FixIME(Me.Handle.ToInt32)
    End Sub

    Private Sub tbDetail_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDetail.GotFocus
        SystemCtrl.FixIME(Me.Handle.ToInt32)
    End Sub

    Private Sub cbRating_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRating.SelectedIndexChanged
        If Me.cbRating.SelectedIndex > 0 Then
            Me.lbCat.Visible = True
            Me.cbCat.Visible = True
        Else
            Me.lbCat.Visible = False
            Me.cbCat.Visible = False
        End If
    End Sub

    Private Sub tbWord_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbWord.TextChanged
        Dim fetchRes As DBIndex
        '导入模式不检查
        If EditMode OrElse currentDialogType = Status.ListStatuses.AnnoList Then
            Return
        End If
        ' On a hit, the baseline is reset so the fetched text does not count as a user change.
        If dicFetch.MainDataBase.GetDicIdx(Me.tbWord.Text, False, fetchRes) = True Then
            Me.tbDetail.Text = dicFetch.GetExplainSimplify(fetchRes)
            _orgExp = Me.tbDetail.Text
        Else
            Me.tbDetail.Text = ""
        End If
    End Sub
End Class
