''' <summary>
''' A user control with two list boxes for choosing and ordering field names. The unselected list is
''' bound from a table's seaFieldName column. The selected list and its order come from the
''' comma-separated value in the hidden field TBSelectFiled. Client-side button scripts move options
''' between the lists and rewrite that field. At PreRender the server rebinds the unselected list
''' and rebuilds the selected list from the field. UCReadFlag chooses which button groups are
''' disabled, and GetSelectDataSource turns the field into a one-column table.
''' </summary>
Public Class UCSelect
    Inherits System.Web.UI.UserControl
    Private objUnSelectedDT As DataTable
    Private objSelectedDT As DataTable
    Private intReadFlag As Integer


#Region "   属性"
    Public Property SelectFieldVal() As String
        Get
            Return TBSelectFiled.Value
        End Get
        Set(ByVal value As String)
            TBSelectFiled.Value = value
        End Set
    End Property

    Public Property SelectedDataDT() As DataTable
        Get
            Return objSelectedDT
        End Get
        Set(ByVal value As DataTable)
            objSelectedDT = value
        End Set
    End Property

    Public Property UnSelectedDataDT() As DataTable
        Get
            Return objUnSelectedDT
        End Get
        Set(ByVal value As DataTable)
            objUnSelectedDT = value
        End Set
    End Property

    Public WriteOnly Property SetLBTitle() As String
        Set(ByVal Value As String)
            LBTitle.Text = Value
        End Set
    End Property

    Public Property UCReadFlag() As Integer
        Get
            Return intReadFlag
        End Get
        Set(ByVal value As Integer)
            intReadFlag = value


            Dim blnButtonHide As Boolean = False
            Dim blnUpDown As Boolean = False

            ' 1 disables the four move buttons and leaves the four order buttons usable. 2 does
            ' the reverse. Any other value, 0 included, disables both groups.
            If intReadFlag = 1 Then
                blnButtonHide = True
                blnUpDown = False
            ElseIf intReadFlag = 2 Then
                blnButtonHide = False
                blnUpDown = True
            Else
                blnButtonHide = True
                blnUpDown = True
            End If

            Me.BtnMoveAllLeft.Disabled = blnButtonHide
            Me.BtnMoveLeft.Disabled = blnButtonHide
            Me.BtnMoveRight.Disabled = blnButtonHide
            Me.BtnMoveAllRight.Disabled = blnButtonHide

            Me.BtnMoveTop.Disabled = blnUpDown
            Me.BtnMoveUp.Disabled = blnUpDown
            Me.BtnMoveDwn.Disabled = blnUpDown
            Me.BtnMoveBtn.Disabled = blnUpDown

        End Set
    End Property

#End Region

    ''' <summary>
    ''' 设置未选择区域数据源
    ''' </summary>
    Public Sub SetUnSelectDataSource(ByVal parSource As Object)
        ' Any other type is ignored, so the previous table stays in place. A DataView is copied
        ' through ToTable, so its row filter and sort carry into the new table.
        If TypeOf parSource Is DataTable Then
            objUnSelectedDT = parSource
        ElseIf TypeOf parSource Is DataView Then
            objUnSelectedDT = CType(parSource, DataView).ToTable()
        End If
    End Sub

    ''' <summary>
    '''    按选择列表 获取已选择项的数据源
    ''' </summary>
    Public Function GetSelectDataSource() As DataTable
        ' The result always has a single seaFieldName column, and a blank field yields zero rows.
        ' For "a, b" the rows are "a" and "b". Splitting "a,,b" keeps an empty middle row.
        Dim tbTarget As New DataTable
        tbTarget.Columns.Add("seaFieldName")
        If Trim(Me.TBSelectFiled.Value) <> "" Then
            Dim seaFieldName() As String = Me.TBSelectFiled.Value.Split(",")
            Dim objDR As DataRow
            Dim intLoop As Integer
            With tbTarget
                For intLoop = 0 To UBound(seaFieldName)
                    objDR = tbTarget.NewRow
                    objDR("seaFieldName") = Trim(seaFieldName(intLoop))
                    tbTarget.Rows.Add(objDR)
                Next
            End With
        End If
        Return tbTarget
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each script calls a client function and rewrites the hidden field from the selected list
        ' only when that call returns more than zero. This keeps the field in step with the
        ' visible order the server will read back.
        If Not IsPostBack Then
            Me.BtnMoveTop.Attributes.Add("onclick", "if(putUpEnd(document.all." & Me.LBSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveUp.Attributes.Add("onclick", "if(putUp(document.all." & Me.LBSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveDwn.Attributes.Add("onclick", "if(putDn(document.all." & Me.LBSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveBtn.Attributes.Add("onclick", "if(putDnEnd(document.all." & Me.LBSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")

            ' The four move scripts differ only in the order of the two list arguments and in
            ' whether a third argument of true is passed; the "All" buttons pass it.
            Me.BtnMoveAllLeft.Attributes.Add("onclick", "if(moveOpt(document.all." & Me.LBUnSelect.ClientID & ",document.all." & Me.LBSelect.ClientID & ",true)>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveLeft.Attributes.Add("onclick", "if(moveOpt(document.all." & Me.LBUnSelect.ClientID & ",document.all." & Me.LBSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveRight.Attributes.Add("onclick", "if(moveOpt(document.all." & Me.LBSelect.ClientID & ",document.all." & Me.LBUnSelect.ClientID & ")>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
            Me.BtnMoveAllRight.Attributes.Add("onclick", "if(moveOpt(document.all." & Me.LBSelect.ClientID & ",document.all." & Me.LBUnSelect.ClientID & ",true)>0) document.all." & TBSelectFiled.ClientID & ".value=getSeleOptVal(document.all." & Me.LBSelect.ClientID & ",true);")
        End If

    End Sub


    Private Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        With Me.LBUnSelect
            ' objUnSelectedDT is a plain instance field that is not kept between requests, so the
            ' host must supply it on each request before PreRender.
            .DataSource = objUnSelectedDT
            .DataTextField = "seaFieldName"
            .DataValueField = "seaFieldName"
            .DataBind()
        End With

        ' This runs after the bind so the selected values can be taken out of the freshly bound
        ' unselected list.
        Call Me.SetSelectData()

    End Sub

    Private Sub SetSelectData()

        Dim strValue As String = Me.TBSelectFiled.Value
        Dim strArray As String() = strValue.Split(",")
        Dim i As Integer

        ' The loop walks backwards so each RemoveAt leaves the indexes still to visit unchanged.
        For i = Me.LBSelect.Items.Count - 1 To 0 Step -1
            Me.LBUnSelect.Items.Add(Me.LBSelect.Items(i))
            Me.LBSelect.Items.RemoveAt(i)
        Next


        ' Order follows the hidden field, and values with no match in the unselected list are
        ' skipped. For example, "c,a" against the unselected items a, b, c gives selected c, a and
        ' leaves b unselected.
        For i = 0 To UBound(strArray)
            Dim objLBItem As ListItem = Me.LBUnSelect.Items.FindByValue(Trim(strArray(i)))
            If objLBItem IsNot Nothing Then
                Me.LBSelect.Items.Add(objLBItem)
                Me.LBUnSelect.Items.Remove(objLBItem)
            End If
        Next


    End Sub

End Class
