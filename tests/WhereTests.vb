Imports Xunit

''' <summary>
''' UCWhere (UCWhere1) and UCWhere803 (UCWhere8031) over HTTP: the first request's conditions and the
''' WHERE fragment a postback gives (the page shows it in WhereSql and Where803Sql).
''' </summary>
Public Class WhereTests
    ''' <summary>
    ''' The result is WhereSql only for UCWhere1; any other panel maps to Where803Sql.
    ''' </summary>
    Private Shared Function SqlId(ByVal strPanel As String) As String
        Return If(strPanel = "UCWhere1", "WhereSql", "Where803Sql")
    End Function

    <Theory>
    <InlineData("UCWhere1", 115)>
    <InlineData("UCWhere8031", 115)>
    <InlineData("UCWhere1", 114)>
    <InlineData("UCWhere8031", 114)>
    Public Sub FirstRequestFillsTheConditions(ByVal strPanel As String, ByVal intDefYear As Integer)
        ' The page's SetWhere gives this year to both panels.
        Dim objForm As WebForm = WebForm.Open("?intDefYear=" & intDefYear)
        ' Years are compared in the ROC count: in 2026 the current year is 115, so 114 counts as
        ' past.
        Dim blnPast As Boolean = intDefYear < Today.Year - 1911
        ' A past year ends on 12/31, and any other year ends on the last day of the current month.
        ' For example, 115 run in March gives "/03/" & 31.
        Dim strEnd As String = If(blnPast, "/12/31", Today.ToString("/MM/") & Date.DaysInMonth(intDefYear + 1911, Today.Month))
        Assert.Equal(intDefYear & "/01/01", objForm.Value(strPanel & "_TBBDate"))
        Assert.Equal(intDefYear & strEnd, objForm.Value(strPanel & "_TBEDate"))
        ' The team and account-kind lists are the same for every year.
        Assert.Equal({"", "T1", "T2", "T3"}, objForm.Values(strPanel & "_DDLTeamName"))
        Assert.Equal("第一組", objForm.Options(strPanel & "_DDLTeamName")(1)(1))
        Assert.Equal({"", "1", "2"}, objForm.Values(strPanel & "_DDLAccKind"))
        Assert.Equal("1 普通基金", objForm.Options(strPanel & "_DDLAccKind")(1)(1))
        ' Budget sources change with the year because the year is matched against codCodeVer.
        Assert.Equal(If(intDefYear = 114, {"", "B1", "B2"}, {"", "B1", "B3"}), objForm.Values(strPanel & "_DDLBgtSourName"))
        ' Without the load-all flags, both department lists hold only the default department,
        ' 0100.
        Assert.Equal({"", "0100"}, objForm.Values(strPanel & "_DDLBgtDepName"))
        Assert.Equal({"", "0100"}, objForm.Values(strPanel & "_DDLWorkDepName"))
        ' Plan values take the form year:code, and only the default year's plans appear.
        Assert.Equal(If(intDefYear = 114, {"", "114:1101"}, {"", "115:1101", "115:1201", "115:1301"}), objForm.Values(strPanel & "_DDLPlanName"))
        Assert.Equal("......", objForm.Options(strPanel & "_DDLOulName")(0)(1))
        ' The outlay list spans both years whatever the default year, and its first item has the
        ' text "......" in place of a blank.
        Assert.Equal({"", "114:21", "115:21", "115:22", "115:23"}, objForm.Values(strPanel & "_DDLOulName"))
        Assert.Equal("21   旅運費", objForm.Options(strPanel & "_DDLOulName")(1)(1))
        Assert.Equal({"", "0", "1"}, objForm.Values(strPanel & "_DDLAcmPassFlag"))
        ' Only UCWhere803 fills the PN lists; in UCWhere the PN list renders with no options.
        If strPanel = "UCWhere8031" Then
            Assert.Equal(If(intDefYear = 114, {"", "114:P1"}, {"", "115:P1", "115:P2"}), objForm.Values(strPanel & "_DDLPlanNamePN"))
            Assert.Equal({"", "114:N1", "115:N1", "115:N2"}, objForm.Values(strPanel & "_DDLOulNamePN"))
        Else
            Assert.Empty(objForm.Values(strPanel & "_DDLPlanNamePN"))
        End If
    End Sub

    <Theory>
    <InlineData("UCWhere1", "")>
    <InlineData("UCWhere8031", " And acvPlanCodePN Like 'P1%'" & vbCrLf & " And acvOutlayYear =115 And acvOutlayCodePN Like 'N1%'" & vbCrLf & " And acvOutlayYear =115")>
    Public Sub PostbackBuildsTheWhereFragment(ByVal strPanel As String, ByVal strPN As String)
        ' The posted values exercise trimming (" W01 "), quote handling ("O'Brien") and
        ' year-prefixed list values.
        Dim objForm As WebForm = WebForm.Open("?intDefYear=115").Submit(
            strPanel & "_TBBDate", "115/01/02", strPanel & "_TBEDate", "115/03/31", strPanel & "_DDLTeamName", "T2",
            strPanel & "_DDLAccKind", "1", strPanel & "_DDLBgtSourName", "B1", strPanel & "_DDLBgtDepName", "0100",
            strPanel & "_DDLWorkDepName", "0100", strPanel & "_TBAcmWorkUserName", " W01 ", strPanel & "_TBAcmWordNum", "N1",
            strPanel & "_DDLPlanNamePN", "115:P1", strPanel & "_DDLOulNamePN", "115:N1",
            strPanel & "_DDLPlanName", "115:1101", strPanel & "_DDLOulName", "115:21", strPanel & "_DDLAcmPassFlag", "1",
            strPanel & "_TBAcmMemo", "O'Brien")
        ' Each condition starts with " And ". ROC dates become western dates (115/01/02 gives
        ' 2026/01/02). Year:code list values become a prefix Like on the code plus an
        ' acvOutlayYear condition. The user number is trimmed, the quote in the memo is doubled,
        ' and the pass flag is wrapped in IsNull(...,'0'). For UCWhere803, strPN adds the PN
        ' conditions after acmWordNum.
        Assert.Equal(" And acmMarkDate >='2026/01/02' And acmMarkDate <='2026/03/31' And acmTeaCode ='T2' And acvAccKind ='1'" &
            " And acvBgtSourceCode ='B1' And IsNull(IsNull(acvBgtDepCode, acmBgtUnitNo), acmWorkUnitNo) ='0100' And acmWorkUnitNo ='0100'" &
            " And acmWorkUserNo ='W01' And acmWordNum ='N1'" & strPN & " And acvPlanCode Like '1101%'" & vbCrLf & " And acvOutlayYear =115" &
            " And acvOutlayCode Like '21%'" & vbCrLf & " And acvOutlayYear =115 And IsNull(acmUnitPassFlag,'0') = '1'" &
            " And (acmMemo Like '%O''Brien%' Or acvMemo Like '%O''Brien%') ", objForm.Sql(SqlId(strPanel)))
    End Sub

    <Theory>
    <InlineData("UCWhere1", "2", "acmPassDate", "acmPassFlag")>
    <InlineData("UCWhere1", "5", "acmUnitPassDate", "acmUnitPassFlag")>
    <InlineData("UCWhere1", "", "acmMarkDate", "acmUnitPassFlag")>
    <InlineData("UCWhere8031", "2", "acmPassDate", "acmPassFlag")>
    <InlineData("UCWhere8031", "5", "acmUnitPassDate", "acmUnitPassFlag")>
    <InlineData("UCWhere8031", "", "acmMarkDate", "acmUnitPassFlag")>
    Public Sub ModFlagPicksTheColumns(ByVal strPanel As String, ByVal strFlag As String, ByVal strDate As String, ByVal strPass As String)
        ' "?strCtrlDefModFlag=" gives "" rather than Nothing, so SetWhere assigns "". The flag
        ' then picks the date and pass-flag columns: 2 gives acmPassDate with acmPassFlag, 5 gives
        ' acmUnitPassDate with acmUnitPassFlag, and "" gives acmMarkDate with acmUnitPassFlag.
        Dim objForm As WebForm = WebForm.Open("?strCtrlDefModFlag=" & strFlag).Submit(
            strPanel & "_TBBDate", "115/01/02", strPanel & "_TBEDate", "115/03/31", strPanel & "_DDLAcmPassFlag", "0")
        Assert.Equal(" And " & strDate & " >='2026/01/02' And " & strDate & " <='2026/03/31' And IsNull(" & strPass & ",'0') = '0'", objForm.Sql(SqlId(strPanel)))
    End Sub

    <Theory>
    <InlineData("UCWhere1", "115/1/2", "", " And acmMarkDate >='2026/01/02'")>
    <InlineData("UCWhere8031", "115/1/2", "", " And acmMarkDate >='2026/01/02'")>
    <InlineData("UCWhere1", "115/02/30", "abc", "")>
    <InlineData("UCWhere8031", "115/02/30", "abc", "")>
    Public Sub DatesGiveOnlyTheirOwnBounds(ByVal strPanel As String, ByVal strBegin As String, ByVal strEnd As String, ByVal strSql As String)
        ' Each bound is checked on its own, so an invalid date such as 115/02/30 or "abc" drops
        ' only its own condition. One-digit parts are padded, and the lists left on their blank
        ' first item add nothing.
        Dim objForm As WebForm = WebForm.Open().Submit(strPanel & "_TBBDate", strBegin, strPanel & "_TBEDate", strEnd)
        Assert.Equal(strSql, objForm.Sql(SqlId(strPanel)))
    End Sub

    <Theory>
    <InlineData("UCWhere1", "?strLoadAllBgtDepData=1", "|0100|0200|0300", "|0100")>
    <InlineData("UCWhere8031", "?strLoadAllWorkDepData=1&strDefDepCode=0200", "|0200", "|0100|0200|0300")>
    Public Sub DepartmentsFollowTheLoadAllFlags(ByVal strPanel As String, ByVal strQuery As String, ByVal strBgtDeps As String, ByVal strWorkDeps As String)
        ' strLoadAllBgtDepData=1 lists every department for the budget department only, and
        ' strLoadAllWorkDepData=1 does the same for the work department. strDefDepCode=0200
        ' changes the one department the other list shows.
        Dim objForm As WebForm = WebForm.Open(strQuery)
        Assert.Equal(strBgtDeps.Split("|"), objForm.Values(strPanel & "_DDLBgtDepName"))
        Assert.Equal(strWorkDeps.Split("|"), objForm.Values(strPanel & "_DDLWorkDepName"))
    End Sub
End Class
