Imports System.Configuration
Imports System.Data.Common

Namespace Global.DB.Base.DAT
    ''' <summary>
    ''' 資料存取：以 web.config 的 connectionStrings "DBConn"（providerName 與連線字串）經 DbProviderFactories 連線。
    ''' </summary>
    Public Class DBHelper
        ''' <summary>
        ''' 執行查詢並傳回資料表；SQL 中的 @p0、@p1... 依序取 objParams 的值。
        ''' </summary>
        Public Shared Function GetDT(ByVal strSql As String, ByVal ParamArray objParams() As Object) As DataTable
            ' The "DBConn" entry is read again on each call; if the entry is absent, objSetting is
            ' Nothing and the next line throws.
            Dim objSetting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("DBConn")
            Dim objFactory As DbProviderFactory = DbProviderFactories.GetFactory(objSetting.ProviderName)
            Dim objDT As New DataTable
            Dim intLoop As Integer
            Using objConn As DbConnection = objFactory.CreateConnection()
                objConn.ConnectionString = objSetting.ConnectionString
                Using objCmd As DbCommand = objConn.CreateCommand()
                    objCmd.CommandText = strSql
                    ' With no values the ParamArray is empty, UBound is -1 and the loop does not
                    ' run. Names follow positions: the value at index n becomes @pn, so callers
                    ' keep a fixed order even for values the SQL does not use.
                    For intLoop = 0 To UBound(objParams)
                        Dim objParam As DbParameter = objCmd.CreateParameter()
                        objParam.ParameterName = "@p" & intLoop
                        objParam.Value = objParams(intLoop)
                        objCmd.Parameters.Add(objParam)
                    Next
                    objConn.Open()
                    ' Load reads every row into the table before the connection is disposed. The
                    ' column names come from the SQL aliases, such as Code and Name.
                    objDT.Load(objCmd.ExecuteReader())
                End Using
            End Using
            ' The table is returned after both Using blocks close, because its rows are already
            ' held in memory.
            Return objDT
        End Function
    End Class
End Namespace
