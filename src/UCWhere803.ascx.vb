Partial Public Class UCWhere803
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Year in the calendar this control uses, which is 1911 less than the Gregorian year (2024 is
    ''' 113); 0 makes Page_Load take it from the session or the clock, and the code adds 1911
    ''' wherever it builds a real date.
    ''' </summary>
    Public intDefYear As Integer = 0                                'Get Default Year
    Public intDefMonth As Integer = 0                               'Get Default Month
    ''' <summary>
    ''' Department code used to limit both department lists when strLoadAllBgtDepData or
    ''' strLoadAllWorkDepData is anything other than "1".
    ''' </summary>
    Public strDefDepCode As String = ""                             'Get Dep Role
    ''' <summary>
    ''' "1" fills DDLBgtDepName with every department; any other value limits it to strDefDepCode.
    ''' </summary>
    Public strLoadAllBgtDepData As String = "0"                     'Load AllBgtDepData
    Public strLoadAllWorkDepData As String = "0"                    'Load AllWorkDepData
    ''' <summary>
    ''' Picks the columns GetAllWhereSql filters on: "2" uses acmPassDate and acmPassFlag, "5" uses
    ''' acmUnitPassDate and acmUnitPassFlag, and any other value uses acmMarkDate and
    ''' acmUnitPassFlag.
    ''' </summary>
    Public strCtrlDefModFlag As String = ""
    ''' <summary>
    ''' Set on every Page_Load from the year and month, then passed to the plan-list loaders, so
    ''' those loaders must run after it is set.
    ''' </summary>
    Dim strStopDate As String                                       '資料截止日

    ''' <summary>
    ''' Builds a SQL fragment in which every condition starts with " And", so the caller must append
    ''' it after an existing WHERE clause; it returns an empty string when no filter is filled in.
    ''' Controls are looked up with FindControl and skipped when absent, and free-text values have
    ''' single quotes doubled before they are embedded.
    ''' </summary>
    Public ReadOnly Property GetAllWhereSql() As String             'Create Condition SQL
        Get
            Dim strSql As String = ""
            Dim strDate As String = ""
            Dim TmpTextBox As System.Web.UI.WebControls.TextBox
            Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList
            ' The & "" turns a Nothing result from StrToDate into an empty string, so the test
            ' below skips the filter.
            If TBBDate.Text <> "" Then
                strDate = ToolsFun.WebDateFun.StrToDate(TBBDate.Text, 0) & ""
            End If
            If strDate <> "" Then
                ' The same date range is applied to a different date column depending on
                ' strCtrlDefModFlag.
                If strCtrlDefModFlag = "2" Then
                    strSql &= " And acmPassDate >='" & strDate & "'"
                ElseIf strCtrlDefModFlag = "5" Then
                    strSql &= " And acmUnitPassDate >='" & strDate & "'"
                Else
                    strSql &= " And acmMarkDate >='" & strDate & "'"
                End If
            End If
            ' Cleared so that a begin date cannot be reused as an end date when TBEDate is empty.
            strDate = ""
            If TBEDate.Text <> "" Then
                strDate = ToolsFun.WebDateFun.StrToDate(TBEDate.Text, 0) & ""
            End If
            If strDate <> "" Then
                If strCtrlDefModFlag = "2" Then
                    strSql &= " And acmPassDate <='" & strDate & "'"
                ElseIf strCtrlDefModFlag = "5" Then
                    strSql &= " And acmUnitPassDate <='" & strDate & "'"
                Else
                    strSql &= " And acmMarkDate <='" & strDate & "'"
                End If
            End If
            ' The one DropDownList variable is reused for each lookup, and each block checks it
            ' for Nothing before reading SelectedValue.
            tmpDropDownList = CType(Me.FindControl("DDLTeamName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                strSql &= " And acmTeaCode ='" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
            End If
            tmpDropDownList = CType(Me.FindControl("DDLAccKind"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                strSql &= " And acvAccKind ='" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
            End If
            tmpDropDownList = CType(Me.FindControl("DDLBgtSourName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                strSql &= " And acvBgtSourceCode ='" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
            End If
            tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                ' Matches the chosen department against the first non-null of the budget
                ' department code, the budget unit and the work unit, so rows without a budget
                ' department still match on their work unit.
                strSql &= " And IsNull(IsNull(acvBgtDepCode, acmBgtUnitNo), acmWorkUnitNo) ='" _
                & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
            End If
            tmpDropDownList = CType(Me.FindControl("DDLWorkDepName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                strSql &= " And acmWorkUnitNo ='" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
            End If
            ' The trimmed text must equal acmWorkUserNo exactly; no wildcard is added here, unlike
            ' the plan, outlay and memo filters.
            TmpTextBox = CType(Me.FindControl("TBAcmWorkUserName"), System.Web.UI.WebControls.TextBox)
            If Not TmpTextBox Is Nothing AndAlso (Trim(TmpTextBox.Text) <> "") Then
                strSql &= " And acmWorkUserNo ='" & Replace(Trim(TmpTextBox.Text), "'", "''") & "'"
            End If
            TmpTextBox = CType(Me.FindControl("TBAcmWordNum"), System.Web.UI.WebControls.TextBox)
            If Not TmpTextBox Is Nothing AndAlso (Trim(TmpTextBox.Text) <> "") Then
                strSql &= " And acmWordNum ='" & Replace(Trim(TmpTextBox.Text), "'", "''") & "'"
            End If
            tmpDropDownList = CType(Me.FindControl("DDLPlanNamePN"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                ' Values of the form "year:code" split into two conditions; for "112:A01" this
                ' gives acvPlanCodePN Like 'A01%' and acvOutlayYear = 112. Because IndexOf must be
                ' greater than 0, a value that starts with ':' falls to the Else branch as a
                ' whole. CInt throws if the part before the colon is not numeric.
                If tmpDropDownList.SelectedValue.IndexOf(":") > 0 Then
                    ' vbCrLf only breaks the SQL text across lines; both conditions remain joined
                    ' by And.
                    strSql &= " And acvPlanCodePN Like '" & Replace(tmpDropDownList.SelectedValue.Split(":"c)(1), "'", "''") _
                    & "%'" & vbCrLf & " And acvOutlayYear =" & CInt(tmpDropDownList.SelectedValue.Split(":"c)(0))
                Else
                    strSql &= " And acvPlanCodePN Like '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "%'"
                End If
            End If
            tmpDropDownList = CType(Me.FindControl("DDLOulNamePN"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                ' Same "year:code" split as the PN plan filter, applied to the PN outlay code with
                ' a prefix match.
                If tmpDropDownList.SelectedValue.IndexOf(":") > 0 Then
                    strSql &= " And acvOutlayCodePN Like '" & Replace(tmpDropDownList.SelectedValue.Split(":"c)(1), "'", "''") _
                    & "%'" & vbCrLf & " And acvOutlayYear =" & CInt(tmpDropDownList.SelectedValue.Split(":"c)(0))
                Else
                    strSql &= " And acvOutlayCodePN Like '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "%'"
                End If
            End If
            tmpDropDownList = CType(Me.FindControl("DDLPlanName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                ' Same split for the plan code; if this and other plan or outlay filters all carry
                ' a year, each adds its own acvOutlayYear condition.
                If tmpDropDownList.SelectedValue.IndexOf(":") > 0 Then
                    strSql &= " And acvPlanCode Like '" & Replace(tmpDropDownList.SelectedValue.Split(":"c)(1), "'", "''") _
                    & "%'" & vbCrLf & " And acvOutlayYear =" & CInt(tmpDropDownList.SelectedValue.Split(":"c)(0))
                Else
                    strSql &= " And acvPlanCode Like '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "%'"
                End If
            End If
            tmpDropDownList = CType(Me.FindControl("DDLOulName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                ' Same split for the outlay code, whose list values LoadOulData builds as
                ' "version:code".
                If tmpDropDownList.SelectedValue.IndexOf(":") > 0 Then
                    strSql &= " And acvOutlayCode Like '" & Replace(tmpDropDownList.SelectedValue.Split(":"c)(1), "'", "''") _
                    & "%'" & vbCrLf & " And acvOutlayYear =" & CInt(tmpDropDownList.SelectedValue.Split(":"c)(0))
                Else
                    strSql &= " And acvOutlayCode Like '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "%'"
                End If
            End If
            ' NULL pass flags are treated as '0', so selecting '0' also returns rows that have
            ' never had a flag set.
            tmpDropDownList = CType(Me.FindControl("DDLAcmPassFlag"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing AndAlso tmpDropDownList.SelectedValue <> "" Then
                If strCtrlDefModFlag = "2" Then
                    strSql &= " And IsNull(acmPassFlag,'0') = '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
                Else
                    strSql &= " And IsNull(acmUnitPassFlag,'0') = '" & Replace(tmpDropDownList.SelectedValue, "'", "''") & "'"
                End If
            End If
            TmpTextBox = CType(Me.FindControl("TBAcmMemo"), System.Web.UI.WebControls.TextBox)
            If Not TmpTextBox Is Nothing AndAlso (Trim(TmpTextBox.Text) <> "") Then
                ' The Or is wrapped in parentheses so it cannot break the And chain. Any % or _
                ' typed by the user still acts as a LIKE wildcard, because only quotes are
                ' escaped.
                strSql &= " And (acmMemo Like '%" & Replace(Trim(TmpTextBox.Text), "'", "''") & "%' Or acvMemo Like '%" & Replace(Trim(TmpTextBox.Text), "'", "''") & "%') "
            End If
            Return strSql
        End Get
    End Property

    ''' <summary>
    ''' Resolves year, month and stop date on every request, but fills the date range and the lists
    ''' only on the first load, so postbacks keep what the user picked.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Put user code to initialize the page here
        Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList

        ' When the session entry is missing, the conversion yields 0 without throwing; only a
        ' value that cannot be converted reaches the Catch, which falls back to the current year
        ' minus 1911 (2024 gives 113).
        Try
            If intDefYear = 0 Then
                intDefYear = Session("Default_Year")
            End If
        Catch ex As Exception
            intDefYear = Now.Year - 1911
        End Try
        Try
            ' Same fallback pattern for the month, using the current month when the session value
            ' cannot be converted.
            If intDefMonth = 0 Then
                intDefMonth = Session("Default_Month")
            End If
        Catch ex As Exception
            intDefMonth = Now.Month
        End Try
        '取資料截止日
        strStopDate = DB.Base.BIZ.BaseBiz.GetBasicDataStopDate(intDefYear, intDefMonth)

        If Not IsPostBack Then
            TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate((intDefYear + 1911) & "/01/01")
            ' A past year gets the whole year, Jan 1 to Dec 31. The current or a later year ends
            ' at the last day of today's month in that year: with intDefYear 113 in February, the
            ' end date is 2024/02/29, because DaysInMonth is taken for the target year.
            If intDefYear < Today.Year - 1911 Then '如果查詢年度小於當前年度
                TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate((intDefYear + 1911) & "/01/01")
                TBEDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate((intDefYear + 1911) & "/12/31")
            Else
                TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate((intDefYear + 1911) & "/01/01")
                ' Format "0#" pads the month and day to two digits before WDateToCDate converts
                ' the Gregorian string back to this control's calendar.
                TBEDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate((intDefYear + 1911) & "/" & Format(Today.Month, "0#") & "/" & Format(DateTime.DaysInMonth(intDefYear + 1911, Today.Month), "0#"))
            End If

            'Loader First DropDownList Date
            'tranteaflag
            tmpDropDownList = CType(Me.FindControl("DDLTeamName"), System.Web.UI.WebControls.DropDownList)
            ' The team list is filled only if the control exists; the other lists follow the same
            ' guard.
            If Not tmpDropDownList Is Nothing Then
                Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetTeamDT(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, False)
            End If
            'Acc Kind
            tmpDropDownList = CType(Me.FindControl("DDLAccKind"), System.Web.UI.WebControls.DropDownList)
            ' Uses the DDLAccKind field directly rather than the FindControl result, so this
            ' control must exist in the markup.
            ToolsFun.WebDDListFun.SetItems(DDLAccKind, DB.BasicData.DAT.BasicDataDT.GetAccKindDT(Nothing, Nothing, Nothing, Nothing, Nothing), "......", Nothing, False, True)
            'Bgt Source
            tmpDropDownList = CType(Me.FindControl("DDLBgtSourName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing Then
                ' Budget sources are loaded for intDefYear only.
                Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetBgtSourceDT(Nothing, intDefYear, Nothing, Nothing, 1, Nothing, Nothing, Nothing, Nothing)
                ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
            End If
            'BgtDep
            tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing Then
                ' Both department lists follow the same rule: the full list when their flag is
                ' "1", otherwise the list queried with strDefDepCode.
                If strLoadAllBgtDepData = "1" Then
                    Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetDepDT(Nothing, Nothing, Nothing, Nothing, 0, False, Nothing, Nothing)
                    ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
                Else
                    Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetDepDT(Nothing, strDefDepCode, Nothing, Nothing, 0, False, Nothing, Nothing)
                    ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
                End If
            End If

            'Work Dep
            tmpDropDownList = CType(Me.FindControl("DDLWorkDepName"), System.Web.UI.WebControls.DropDownList)
            If Not tmpDropDownList Is Nothing Then
                If strLoadAllWorkDepData = "1" Then
                    Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetDepDT(Nothing, Nothing, Nothing, Nothing, 0, False, Nothing, Nothing)
                    ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
                Else
                    Dim TempDataTable As DataTable = DB.BasicData.DAT.BasicDataDT.GetDepDT(Nothing, strDefDepCode, Nothing, Nothing, 0, False, Nothing, Nothing)
                    ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
                End If
            End If

            ' These four calls must follow the department load because each reads
            ' DDLBgtDepName.SelectedValue. The outlay loaders also read the plan lists' selected
            ' values, so each plan loader must run before its outlay loader.
            LoadPlanData()
            LoadOulData()
            LoadPlanPNData()
            LoadOulPNData()
        End If
    End Sub

    ''' <summary>
    ''' Fills DDLPlanName with plans for intDefYear, the selected budget department and strStopDate;
    ''' ":" is passed to the query, and the values are later split on ':' by GetAllWhereSql and
    ''' LoadOulData.
    ''' </summary>
    Private Sub LoadPlanData()
        Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList
        Dim strBgtDepCode As String = ""

        tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strBgtDepCode = tmpDropDownList.SelectedValue
        End If

        tmpDropDownList = CType(Me.FindControl("DDLPlanName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            Dim dtTemp As DataTable = DB.LSBAct.DAT.BaseCodeDT.GetDepPlanDT(Nothing, intDefYear, strBgtDepCode, Nothing, strStopDate, 1, ":", False, 2, Nothing, Nothing, False, False)
            ToolsFun.WebDDListFun.SetItems(tmpDropDownList, dtTemp, "......", Nothing, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Fills DDLOulName with the outlay items under the currently selected plan and budget
    ''' department.
    ''' </summary>
    Private Sub LoadOulData()
        Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList
        Dim strBgtDepCode As String = ""
        Dim strPlanCode As String = ""
        ' Stays "0" when the selected plan has no "version:code" prefix, so the query then runs
        ' with version 0.
        Dim strCodeVer As String = "0"

        tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strBgtDepCode = tmpDropDownList.SelectedValue
        End If
        tmpDropDownList = CType(Me.FindControl("DDLPlanName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strPlanCode = tmpDropDownList.SelectedValue
        End If
        ' "112:A01" yields strCodeVer "112" and strPlanCode "A01"; CInt below throws if the prefix
        ' is not numeric.
        If strPlanCode.IndexOf(":") > 0 Then
            strCodeVer = strPlanCode.Split(":"c)(0)
            strPlanCode = strPlanCode.Split(":"c)(1)
        End If

        tmpDropDownList = CType(Me.FindControl("DDLOulName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            ' The select list builds Code as "version:outlaycode", with LTRIM(STR()) removing the
            ' padding STR adds, and Name as the code, three spaces and the name. DISTINCT removes
            ' duplicate outlay rows.
            Dim TempDataTable As DataTable = DB.LSBAct.DAT.BaseCodeDT.GetDepPlanOutlayDT(" DISTINCT  LTRIM(STR(A.codCodeVer))+':'+A.oulOutlayCode as Code, A.oulOutlayCode+ '   '+ A.oulOutlayName as Name ", CInt(strCodeVer), strBgtDepCode, strPlanCode, Nothing, Nothing, Nothing, ":", True, Nothing, Nothing, Nothing)
            ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, False)
        End If
    End Sub

    Private Sub LoadDepData()

    End Sub

    ''' <summary>
    ''' PN counterpart of LoadPlanData; it queries the codPlanCodePN source through the PlanCode
    ''' data layer and fills DDLPlanNamePN.
    ''' </summary>
    Private Sub LoadPlanPNData()
        Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList
        Dim strBgtDepCode As String = ""

        tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strBgtDepCode = tmpDropDownList.SelectedValue
        End If

        tmpDropDownList = CType(Me.FindControl("DDLPlanNamePN"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            Dim TempDataTable As DataTable = DB.PlanCode.DAT.codPlanCodeDT.GetDepPlanDT(intDefYear, strBgtDepCode, Nothing, strStopDate, 1, ":", False, 2, Nothing, Nothing, Nothing, False, False, False, "codPlanCodePN", "PN", "")
            ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, True)
        End If
    End Sub

    ''' <summary>
    ''' PN counterpart of LoadOulData; it reads DDLPlanNamePN, splits "version:code" the same way
    ''' and fills DDLOulNamePN from codOutlayCodePN.
    ''' </summary>
    Private Sub LoadOulPNData()
        Dim tmpDropDownList As System.Web.UI.WebControls.DropDownList
        Dim strBgtDepCode As String = ""
        Dim strPlanCode As String = ""
        Dim strCodeVer As String = "0"

        tmpDropDownList = CType(Me.FindControl("DDLBgtDepName"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strBgtDepCode = tmpDropDownList.SelectedValue
        End If
        tmpDropDownList = CType(Me.FindControl("DDLPlanNamePN"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            strPlanCode = tmpDropDownList.SelectedValue
        End If
        If strPlanCode.IndexOf(":") > 0 Then
            strCodeVer = strPlanCode.Split(":"c)(0)
            strPlanCode = strPlanCode.Split(":"c)(1)
        End If
        tmpDropDownList = CType(Me.FindControl("DDLOulNamePN"), System.Web.UI.WebControls.DropDownList)
        If Not tmpDropDownList Is Nothing Then
            ' Uses the same Code and Name select expression as LoadOulData, so GetAllWhereSql can
            ' parse both outlay lists alike.
            Dim TempDataTable As DataTable = DB.PlanCode.DAT.codOutlayCode.GetDepPlanOutlayDT(CInt(strCodeVer), strBgtDepCode, strPlanCode, Nothing, Nothing, Nothing, ":", True, Nothing, " DISTINCT  LTRIM(STR(A.codCodeVer))+':'+A.oulOutlayCode as Code, A.oulOutlayCode+ '   '+ A.oulOutlayName as Name ", Nothing, Nothing, "codOutlayCodePN", "PN", False)
            ToolsFun.WebDDListFun.SetItems(tmpDropDownList, TempDataTable, "......", Nothing, False, False)
        End If
    End Sub
End Class
