Imports System.Web.UI.WebControls
Imports ToolsFun.WebDDListFun
Imports DB.BasicData.DAT
Imports DB.LSBAct.DAT
Imports DB.PlanCode.DAT

''' <summary>
''' Search-criteria user control: the public fields are set by the host page before Load, Page_Load
''' fills the date boxes and drop-down lists on the first request, and GetAllWhereSql turns whatever
''' the user picked into SQL filter text for the caller to run.
''' </summary>
Public Class UCWhere
    Inherits System.Web.UI.UserControl
    ''' <summary>
    ''' Zero means not set by the host, so Page_Load reads Session("Default_Year"). The year is kept
    ''' as the Gregorian year minus 1911, and 1911 is added back wherever a date is built.
    ''' </summary>
    Public intDefYear As Integer = 0
    Public intDefMonth As Integer = 0
    Public strDefDepCode As String = ""
    ''' <summary>
    ''' "1" fills DDLBgtDepName with every department; any other value limits it to strDefDepCode.
    ''' strLoadAllWorkDepData does the same for DDLWorkDepName.
    ''' </summary>
    Public strLoadAllBgtDepData As String = "0"
    Public strLoadAllWorkDepData As String = "0"
    ''' <summary>
    ''' "2" makes the filter use acmPassDate and acmPassFlag; "5" uses acmUnitPassDate. Any other
    ''' value uses acmMarkDate for dates and acmUnitPassFlag for the pass flag.
    ''' </summary>
    Public strCtrlDefModFlag As String = ""
    ''' <summary>
    ''' Set on every Load, including postbacks, and passed to the plan-list queries so they use the
    ''' stop date for the default year and month.
    ''' </summary>
    Private strStopDate As String

    ''' <summary>
    ''' Doubles each single quote so the value stays inside the '...' literal it is concatenated
    ''' into; for example O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Every clause begins with " And ", so the result is meant to be appended after an existing
    ''' WHERE condition. It is an empty string when nothing is filled in. Controls looked up with
    ''' FindControl are skipped when they are missing from the markup.
    ''' </summary>
    Public ReadOnly Property GetAllWhereSql() As String
        Get
            Dim objDDL As DropDownList
            Dim objTB As TextBox
            Dim StrSql As String = ""
            Dim strDate As String
            strDate = ""
            ' The typed date is converted with StrToDate, and & "" turns a Nothing result into an
            ' empty string, so an unparseable date adds no clause.
            If TBBDate.Text <> "" Then
                strDate = SqlStr(ToolsFun.WebDateFun.StrToDate(TBBDate.Text, 0) & "")
            End If
            ' Lower bound is inclusive. strCtrlDefModFlag picks which date column it applies to.
            If strDate <> "" Then
                If Me.strCtrlDefModFlag = "2" Then
                    StrSql = StrSql & " And acmPassDate >='" & strDate & "'"
                ElseIf Me.strCtrlDefModFlag = "5" Then
                    StrSql = StrSql & " And acmUnitPassDate >='" & strDate & "'"
                Else
                    StrSql = StrSql & " And acmMarkDate >='" & strDate & "'"
                End If
            End If
            ' Reset so the end-date check does not reuse the begin date when TBEDate is empty.
            strDate = ""
            If TBEDate.Text <> "" Then
                strDate = SqlStr(ToolsFun.WebDateFun.StrToDate(TBEDate.Text, 0) & "")
            End If
            If strDate <> "" Then
                If Me.strCtrlDefModFlag = "2" Then
                    StrSql = StrSql & " And acmPassDate <='" & strDate & "'"
                ElseIf Me.strCtrlDefModFlag = "5" Then
                    StrSql = StrSql & " And acmUnitPassDate <='" & strDate & "'"
                Else
                    StrSql = StrSql & " And acmMarkDate <='" & strDate & "'"
                End If
            End If
            ' Selected values are codes, and an empty value means no filter for that list.
            objDDL = Me.FindControl("DDLTeamName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                StrSql = StrSql & " And acmTeaCode ='" & SqlStr(objDDL.SelectedValue) & "'"
            End If
            objDDL = Me.FindControl("DDLAccKind")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                StrSql = StrSql & " And acvAccKind ='" & SqlStr(objDDL.SelectedValue) & "'"
            End If
            objDDL = Me.FindControl("DDLBgtSourName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                StrSql = StrSql & " And acvBgtSourceCode ='" & SqlStr(objDDL.SelectedValue) & "'"
            End If

            ' A row matches on the first non-null of acvBgtDepCode, acmBgtUnitNo and
            ' acmWorkUnitNo, so rows without a budget department fall back to the work unit.
            objDDL = Me.FindControl("DDLBgtDepName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                StrSql = StrSql & " And IsNull(IsNull(acvBgtDepCode, acmBgtUnitNo), acmWorkUnitNo) ='" & SqlStr(objDDL.SelectedValue) & "'"
            End If

            objDDL = Me.FindControl("DDLWorkDepName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                StrSql = StrSql & " And acmWorkUnitNo ='" & SqlStr(objDDL.SelectedValue) & "'"
            End If

            ' Text boxes are trimmed first, and input that is only blanks is treated as empty.
            objTB = Me.FindControl("TBAcmWorkUserName")
            If Not objTB Is Nothing AndAlso Trim(objTB.Text) <> "" Then
                StrSql = StrSql & " And acmWorkUserNo ='" & SqlStr(Trim(objTB.Text)) & "'"
            End If

            objTB = Me.FindControl("TBAcmWordNum")
            If Not objTB Is Nothing AndAlso Trim(objTB.Text) <> "" Then
                StrSql = StrSql & " And acmWordNum ='" & SqlStr(Trim(objTB.Text)) & "'"
            End If

            ' List values may have the form version:code, built by the Code column in the Load
            ' methods. IndexOf > 0 requires text before the colon.
            objDDL = Me.FindControl("DDLPlanNamePN")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                If objDDL.SelectedValue.IndexOf(":") > 0 Then
                    ' Example: "113:A01" gives acvPlanCodePN Like 'A01%' And acvOutlayYear =113.
                    ' The code is a prefix match, and Val turns the text before the colon into a
                    ' number.
                    StrSql = StrSql & " And acvPlanCodePN Like '" & SqlStr(objDDL.SelectedValue.Split(":")(1)) & "%'" & vbCrLf & " And acvOutlayYear =" & Val(objDDL.SelectedValue.Split(":")(0))
                Else
                    StrSql = StrSql & " And acvPlanCodePN Like '" & SqlStr(objDDL.SelectedValue) & "%'"
                End If
            End If
            objDDL = Me.FindControl("DDLOulNamePN")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                If objDDL.SelectedValue.IndexOf(":") > 0 Then
                    StrSql = StrSql & " And acvOutlayCodePN Like '" & SqlStr(objDDL.SelectedValue.Split(":")(1)) & "%'" & vbCrLf & " And acvOutlayYear =" & Val(objDDL.SelectedValue.Split(":")(0))
                Else
                    StrSql = StrSql & " And acvOutlayCodePN Like '" & SqlStr(objDDL.SelectedValue) & "%'"
                End If
            End If

            objDDL = Me.FindControl("DDLPlanName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                If objDDL.SelectedValue.IndexOf(":") > 0 Then
                    StrSql = StrSql & " And acvPlanCode Like '" & SqlStr(objDDL.SelectedValue.Split(":")(1)) & "%'" & vbCrLf & " And acvOutlayYear =" & Val(objDDL.SelectedValue.Split(":")(0))
                Else
                    StrSql = StrSql & " And acvPlanCode Like '" & SqlStr(objDDL.SelectedValue) & "%'"
                End If
            End If
            objDDL = Me.FindControl("DDLOulName")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                If objDDL.SelectedValue.IndexOf(":") > 0 Then
                    StrSql = StrSql & " And acvOutlayCode Like '" & SqlStr(objDDL.SelectedValue.Split(":")(1)) & "%'" & vbCrLf & " And acvOutlayYear =" & Val(objDDL.SelectedValue.Split(":")(0))
                Else
                    StrSql = StrSql & " And acvOutlayCode Like '" & SqlStr(objDDL.SelectedValue) & "%'"
                End If
            End If

            ' A null pass flag is compared as '0'.
            objDDL = Me.FindControl("DDLAcmPassFlag")
            If Not objDDL Is Nothing AndAlso objDDL.SelectedValue <> "" Then
                If Me.strCtrlDefModFlag = "2" Then
                    StrSql = StrSql & " And IsNull(acmPassFlag,'0') = '" & SqlStr(objDDL.SelectedValue) & "'"
                Else
                    StrSql = StrSql & " And IsNull(acmUnitPassFlag,'0') = '" & SqlStr(objDDL.SelectedValue) & "'"
                End If
            End If
            ' Matches when either memo column contains the text anywhere.
            objTB = Me.FindControl("TBAcmMemo")
            If Not objTB Is Nothing AndAlso Trim(objTB.Text) <> "" Then
                StrSql = StrSql & " And (acmMemo Like '%" & SqlStr(Trim(objTB.Text)) & "%' Or acvMemo Like '%" & SqlStr(Trim(objTB.Text)) & "%') "
            End If
            Return StrSql
        End Get
    End Property

    ''' <summary>
    ''' The defaults are resolved on every request, but the controls are filled only on the first
    ''' request; after that their values come back from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objDDL As DropDownList
        Dim objTB As TextBox
        Try
            ' If reading or converting the session value throws, the current year minus 1911 is
            ' used instead.
            If intDefYear = 0 Then
                intDefYear = Session("Default_Year")
            End If
        Catch ex As Exception
            intDefYear = Now.Year - 1911
        End Try
        Try
            If intDefMonth = 0 Then
                intDefMonth = Session("Default_Month")
            End If
        Catch ex As Exception
            intDefMonth = Now.Month
        End Try
        ' Must run before the Load methods below, because they pass strStopDate to their queries.
        strStopDate = DB.Base.BIZ.BaseBiz.GetBasicDataStopDate(Me.intDefYear, Me.intDefMonth)
        If IsPostBack = False Then
            TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate(CStr(intDefYear + 1911) & "/01/01")
            ' For a past year the range is the whole year, 01/01 to 12/31. Otherwise it ends on
            ' the last day of the current month in the default year. Example: year 113 in February
            ' gives DaysInMonth(2024, 2) = 29, so the range ends on 2024/02/29.
            If intDefYear < Today.Year - 1911 Then
                TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate(CStr(intDefYear + 1911) & "/01/01")
                TBEDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate(CStr(intDefYear + 1911) & "/12/31")
            Else
                TBBDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate(CStr(Me.intDefYear + 1911) & "/01/01")
                TBEDate.Text = DB.Base.BIZ.BaseBiz.WDateToCDate(CStr(Me.intDefYear + 1911) & "/" & Format(Today.Month, "0#") & "/" & Format(Date.DaysInMonth(Me.intDefYear + 1911, Today.Month), "0#"))
            End If

            objDDL = Me.FindControl("DDLTeamName")
            If Not objDDL Is Nothing Then
                Dim objtable As DataTable
                objtable = BasicDataDT.GetTeamDT(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                SetItems(objDDL, objtable, "......", Nothing, False, False)
            End If
            objDDL = Me.FindControl("DDLAccKind")
            SetItems(DDLAccKind, DB.BasicData.DAT.BasicDataDT.GetAccKindDT(Nothing, Nothing, Nothing, Nothing, Nothing), "......", Nothing, False, True)
            objDDL = Me.FindControl("DDLBgtSourName")
            If Not objDDL Is Nothing Then
                Dim objtable As DataTable
                objtable = BasicDataDT.GetBgtSourceDT(Nothing, Me.intDefYear, Nothing, Nothing, 1, Nothing, Nothing, Nothing, Nothing)
                SetItems(objDDL, objtable, "......", Nothing, False, True)
            End If
            ' The department list depends on strLoadAllBgtDepData and strDefDepCode, so the host
            ' must set them before this control's Load runs.
            objDDL = Me.FindControl("DDLBgtDepName")
            If Not objDDL Is Nothing Then
                If Me.strLoadAllBgtDepData = "1" Then
                    Dim objtable As DataTable
                    objtable = BasicDataDT.GetDepDT(Nothing, Nothing, Nothing, Nothing, 0, False, Nothing, Nothing)
                    SetItems(objDDL, objtable, "......", Nothing, False, True)
                Else
                    Dim objtable As DataTable
                    objtable = BasicDataDT.GetDepDT(Nothing, Me.strDefDepCode, Nothing, Nothing, 0, False, Nothing, Nothing)
                    SetItems(objDDL, objtable, "......", Nothing, False, True)
                End If
            End If
            objDDL = Me.FindControl("DDLWorkDepName")
            If Not objDDL Is Nothing Then
                If Me.strLoadAllWorkDepData = "1" Then
                    Dim objtable As DataTable
                    objtable = BasicDataDT.GetDepDT(Nothing, Nothing, Nothing, Nothing, 0, False, Nothing, Nothing)
                    SetItems(objDDL, objtable, "......", Nothing, False, True)
                Else
                    Dim objtable As DataTable
                    objtable = BasicDataDT.GetDepDT(Nothing, Me.strDefDepCode, Nothing, Nothing, 0, False, Nothing, Nothing)
                    SetItems(objDDL, objtable, "......", Nothing, False, True)
                End If
            End If
            ' Plan lists must be filled before the outlay lists, because LoadOulData and
            ' LoadOulPNData read the current plan selection.
            LoadPlanData()
            LoadOulData()
            LoadPlanPNData()
            LoadOulPNData()
        End If
    End Sub
    ''' <summary>
    ''' Fills DDLPlanName for the default year, limited to the selected budget department. The ":"
    ''' argument goes with the version:code list values that GetAllWhereSql splits.
    ''' </summary>
    Private Sub LoadPlanData()
        Dim objDDL As DropDownList
        Dim StrBgtDepCode As String = ""
        objDDL = Me.FindControl("DDLBgtDepName")
        If Not objDDL Is Nothing Then
            StrBgtDepCode = objDDL.SelectedValue
        End If
        objDDL = Me.FindControl("DDLPlanName")
        If Not objDDL Is Nothing Then
            Dim objtable As DataTable
            objtable = BaseCodeDT.GetDepPlanDT(Nothing, Me.intDefYear, StrBgtDepCode, Nothing, Me.strStopDate, 1, ":", False, 2, Nothing, Nothing, False, False)
            SetItems(objDDL, objtable, "......", Nothing, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Fills DDLOulName with outlay codes for the selected budget department and plan.
    ''' </summary>
    Private Sub LoadOulData()
        Dim objDDL As DropDownList
        Dim StrBgtDepCode As String = ""
        Dim strPlanCode As String = ""
        Dim strCodeVer As String = "0"
        objDDL = Me.FindControl("DDLBgtDepName")
        If Not objDDL Is Nothing Then
            StrBgtDepCode = objDDL.SelectedValue
        End If
        objDDL = Me.FindControl("DDLPlanName")
        If Not objDDL Is Nothing Then
            strPlanCode = objDDL.SelectedValue
        End If
        ' Separates a version:code plan value; without a colon the whole value is the plan code
        ' and the version stays "0".
        If strPlanCode.IndexOf(":") > 0 Then
            strCodeVer = strPlanCode.Split(":")(0)
            strPlanCode = strPlanCode.Split(":")(1)
        End If
        objDDL = Me.FindControl("DDLOulName")
        If Not objDDL Is Nothing Then
            Dim objtable As DataTable
            ' The select list builds Code as version:outlay code and Name as the code, three
            ' spaces and the name, so the values have the form GetAllWhereSql parses.
            objtable = BaseCodeDT.GetDepPlanOutlayDT(" DISTINCT  LTRIM(STR(A.codCodeVer))+':'+A.oulOutlayCode as Code, A.oulOutlayCode+ '   '+ A.oulOutlayName as Name ", strCodeVer, StrBgtDepCode, strPlanCode, Nothing, Nothing, Nothing, ":", True, Nothing, Nothing, Nothing)
            SetItems(objDDL, objtable, "......", Nothing, False, False)

        End If

    End Sub
    Private Sub LoadDepData()

    End Sub

    ''' <summary>
    ''' Same as LoadPlanData, but reads plan codes through codPlanCodeDT with the "codPlanCodePN"
    ''' and "PN" arguments to fill DDLPlanNamePN.
    ''' </summary>
    Private Sub LoadPlanPNData()
        Dim objDDL As DropDownList
        Dim StrBgtDepCode As String = ""
        objDDL = Me.FindControl("DDLBgtDepName")
        If Not objDDL Is Nothing Then
            StrBgtDepCode = objDDL.SelectedValue
        End If
        objDDL = Me.FindControl("DDLPlanNamePN")
        If Not objDDL Is Nothing Then
            Dim objtable As DataTable
            objtable = DB.PlanCode.DAT.codPlanCodeDT.GetDepPlanDT(Me.intDefYear, StrBgtDepCode, Nothing, Me.strStopDate, 1, ":", False, 2, Nothing, Nothing, Nothing, False, False, False, "codPlanCodePN", "PN", "")
            SetItems(objDDL, objtable, "......", Nothing, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Same as LoadOulData, but filtered by DDLPlanNamePN and filling DDLOulNamePN.
    ''' </summary>
    Private Sub LoadOulPNData()
        Dim objDDL As DropDownList
        Dim StrBgtDepCode As String = ""
        Dim strPlanCode As String = ""
        Dim strCodeVer As String = "0"
        objDDL = Me.FindControl("DDLBgtDepName")
        If Not objDDL Is Nothing Then
            StrBgtDepCode = objDDL.SelectedValue
        End If
        objDDL = Me.FindControl("DDLPlanNamePN")
        If Not objDDL Is Nothing Then
            strPlanCode = objDDL.SelectedValue
        End If
        ' Same split as in LoadOulData, with "0" as the version when the plan value has no colon.
        If strPlanCode.IndexOf(":") > 0 Then
            strCodeVer = strPlanCode.Split(":")(0)
            strPlanCode = strPlanCode.Split(":")(1)
        End If
        objDDL = Me.FindControl("DDLOulNamePN")
        If Not objDDL Is Nothing Then
            Dim objtable As DataTable
            ' Uses the same version:code select list as LoadOulData, so DDLOulNamePN values are
            ' split the same way in GetAllWhereSql.
            objtable = DB.PlanCode.DAT.codOutlayCode.GetDepPlanOutlayDT(strCodeVer, StrBgtDepCode, strPlanCode, Nothing, Nothing, Nothing, ":", True, Nothing, " DISTINCT  LTRIM(STR(A.codCodeVer))+':'+A.oulOutlayCode as Code, A.oulOutlayCode+ '   '+ A.oulOutlayName as Name ", Nothing, Nothing, "codOutlayCodePN", "PN", False)
            SetItems(objDDL, objtable, "......", Nothing, False, False)
        End If

    End Sub
End Class
