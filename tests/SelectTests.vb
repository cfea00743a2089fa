Imports Xunit

''' <summary>
''' UCSelect over HTTP: the lists the server builds, GetSelectDataSource and UCReadFlag.
''' </summary>
Public Class SelectTests
    ''' <summary>
    ''' The order matches the order in which the example page adds the fields to the unselected
    ''' source.
    ''' </summary>
    Private ReadOnly strAll As String() = {"acmMarkDate", "acmWordNum", "acmMemo", "acvAccKind", "acvPlanCode", "acvOutlayCode"}

    <Fact>
    Public Sub ShowsTheTitleAndEachFieldOnceOverPostbacks()
        Dim objForm As WebForm = WebForm.Open()
        Assert.Contains("id=""UCSelect1_LBTitle"">請選擇查詢欄位<", objForm.Html)
        ' Three rounds check that the fields are neither repeated nor lost. The first-load choice
        ' is set only when the page is not a postback, so later rounds depend on the posted value.
        For intLoop As Integer = 1 To 3
            Assert.Equal({"acmMarkDate", "acmWordNum"}, objForm.Values("UCSelect1_LBSelect"))
            Assert.Equal({"acmMemo", "acvAccKind", "acvPlanCode", "acvOutlayCode"}, objForm.Values("UCSelect1_LBUnSelect"))
            objForm.Submit()
        Next
    End Sub

    <Theory>
    <InlineData("acvPlanCode,acmMemo,acmMarkDate", "acvPlanCode|acmMemo|acmMarkDate", "acvPlanCode|acmMemo|acmMarkDate")>
    <InlineData("", "", "")>
    <InlineData("a, ,b", "a||b", "")>
    <InlineData("acmMemo,nosuch,acmMemo", "acmMemo|nosuch|acmMemo", "acmMemo")>
    Public Sub GivesThePostedFieldsInOrder(ByVal strPosted As String, ByVal strRows As String, ByVal strChosen As String)
        ' Only TBSelectFiled is overridden, so the posted text alone decides the choice.
        Dim objForm As WebForm = WebForm.Open().Submit("UCSelect1_TBSelectFiled", strPosted)
        ' The rows follow the posted text split on commas, keeping unknown names, duplicates and
        ' the blank item as its own row. "" gives no rows.
        Assert.Equal(If(strRows = "", {}, strRows.Split("|")), objForm.Rows())
        ' The chosen list keeps only known fields, each once: "a, ,b" chooses nothing, and
        ' "acmMemo,nosuch,acmMemo" gives acmMemo.
        Assert.Equal(If(strChosen = "", {}, strChosen.Split("|")), objForm.Values("UCSelect1_LBSelect"))
        ' The unselected list holds every other field, in source order.
        Assert.Equal(strAll.Except(objForm.Values("UCSelect1_LBSelect")).ToArray(), objForm.Values("UCSelect1_LBUnSelect"))
    End Sub

    <Theory>
    <InlineData(1, False, True)>
    <InlineData(2, True, False)>
    <InlineData(0, True, True)>
    Public Sub ReadFlagDisablesTheButtons(ByVal intFlag As Integer, ByVal blnReorderOff As Boolean, ByVal blnMoveOff As Boolean)
        ' The flag reaches UCSelect1.UCReadFlag through the page's query string. 1 disables only
        ' the move buttons, 2 only the reorder buttons, and 0 both groups.
        Dim objForm As WebForm = WebForm.Open("?UCReadFlag=" & intFlag)
        For Each strButton In {"BtnMoveTop", "BtnMoveUp", "BtnMoveDwn", "BtnMoveBtn"}
            ' Tag returns the whole input tag, so a disabled button shows up as the word
            ' "disabled" inside it.
            Assert.Equal(blnReorderOff, objForm.Tag("UCSelect1_" & strButton).Contains("disabled"))
        Next
        For Each strButton In {"BtnMoveAllLeft", "BtnMoveLeft", "BtnMoveRight", "BtnMoveAllRight"}
            Assert.Equal(blnMoveOff, objForm.Tag("UCSelect1_" & strButton).Contains("disabled"))
        Next
    End Sub
End Class
