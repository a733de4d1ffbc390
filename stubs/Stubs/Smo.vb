' Stand-in for SQL Server Management Objects (SMO: Microsoft.SqlServer.Management.Smo and .Common),
' whose package does not run under Mono here. Only the members that CfgSrv calls, each doing its
' work with T-SQL sent through System.Data.SqlClient with the connection's server and login.
Imports System.Data.SqlClient

Namespace Microsoft.SqlServer.Management.Common
    Public Class ServerConnection
        Friend ReadOnly CnBld As New SqlConnectionStringBuilder

        Public Sub New(ByVal serverInstance As String, ByVal userName As String, ByVal password As String)
            CnBld.DataSource = serverInstance
            CnBld.UserID = userName
            CnBld.Password = password
        End Sub
    End Class
End Namespace

Namespace Microsoft.SqlServer.Management.Smo
    Public Enum FileGrowthType
        KB
        Percent
        None
    End Enum

    Public Enum RecoveryModel
        Simple
        BulkLogged
        Full
    End Enum

    Public Class Server
        Private ReadOnly Cnx As Common.ServerConnection

        Public Sub New(ByVal serverConnection As Common.ServerConnection)
            Cnx = serverConnection
        End Sub

        ''' <summary>
        ''' Runs Sql on database Bd and returns the first column of each row.
        ''' </summary>
        Friend Function Sql_Exe(ByVal Bd As String, ByVal Sql As String) As List(Of String)
            Dim Ret As New List(Of String)
            Dim CnBld As New SqlConnectionStringBuilder(Cnx.CnBld.ConnectionString)
            CnBld.InitialCatalog = Bd
            Using Cn As New SqlConnection(CnBld.ConnectionString), Cmd As New SqlCommand(Sql, Cn)
                Cn.Open()
                Using Rd As SqlDataReader = Cmd.ExecuteReader()
                    While Rd.Read()
                        Ret.Add(Convert.ToString(Rd(0)))
                    End While
                End Using
            End Using
            Return Ret
        End Function

        Public ReadOnly Property Databases As DatabaseCollection
            Get
                Dim Ret As New DatabaseCollection
                ' Asks the server again on each read and builds a new list, while SMO keeps one
                ' Databases collection per Server and reloads it only on Refresh.
                For Each Nom As String In Sql_Exe("master", "SELECT name FROM sys.databases")
                    Ret.Add(New Database(Me, Nom))
                Next
                Return Ret
            End Get
        End Property

        Public ReadOnly Property RootDirectory As String
            Get
                ' Gives the instance's default data folder, while the real RootDirectory is the
                ' instance's root folder.
                Return Sql_Exe("master", "SELECT SERVERPROPERTY('InstanceDefaultDataPath')")(0)
            End Get
        End Property
    End Class

    Public Class DatabaseCollection
        Inherits List(Of Database)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Database
            Get
                Return Find(Function(D) String.Equals(D.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class Table
        Public Property Name As String
    End Class

    Public Class Database
        Private ReadOnly Srv As Server
        Public Property Name As String
        Public Property RecoveryModel As RecoveryModel = RecoveryModel.Full
        Public Property Collation As String = ""
        Public ReadOnly Property FileGroups As New List(Of FileGroup)

        Public Sub New(ByVal server As Server, ByVal name As String)
            Srv = server
            Me.Name = name
        End Sub

        Public ReadOnly Property Tables As List(Of Table)
            Get
                Return Srv.Sql_Exe(Name, "SELECT name FROM sys.tables").Select(Function(N) New Table With {.Name = N}).ToList()
            End Get
        End Property

        Public Sub Create()
            Dim Sql As String = "CREATE DATABASE " & Idn(Name)
            For Each Grp As FileGroup In FileGroups
                Sql &= If(Grp Is FileGroups(0), " ON ", ", ") & If(Grp.Name = "PRIMARY", "PRIMARY ", "FILEGROUP " & Idn(Grp.Name) & " ") &
                       String.Join(", ", Grp.Files.Select(Function(F) String.Format("(NAME = N'{0}', FILENAME = N'{1}', FILEGROWTH = {2})",
                           Lit(F.Name), Lit(F.FileName), If(F.GrowthType = FileGrowthType.None, "0", F.Growth & If(F.GrowthType = FileGrowthType.KB, "KB", "%")))))
            Next
            If Collation <> "" Then Sql &= " COLLATE " & Collation
            Srv.Sql_Exe("master", Sql)
            Srv.Sql_Exe("master", String.Format("ALTER DATABASE {0} SET RECOVERY {1}", Idn(Name),
                                                If(RecoveryModel = RecoveryModel.BulkLogged, "BULK_LOGGED", RecoveryModel.ToString.ToUpper)))
        End Sub

        Private Shared Function Idn(ByVal Nom As String) As String
            Return "[" & Nom.Replace("]", "]]") & "]"
        End Function

        Private Shared Function Lit(ByVal Txt As String) As String
            Return Txt.Replace("'", "''")
        End Function
    End Class

    Public Class FileGroup
        Public Property Name As String
        Public ReadOnly Property Files As New List(Of DataFile)

        ''' <summary>
        ''' The parent is ignored, so the group has no Parent, unlike SMO's FileGroup; as in SMO, it
        ''' still has to be added to FileGroups.
        ''' </summary>
        Public Sub New(ByVal parent As Database, ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DataFile
        Public Property Name As String
        Public Property FileName As String
        Public Property Growth As Double
        Public Property GrowthType As FileGrowthType = FileGrowthType.KB

        ''' <summary>
        ''' The file group is ignored here too, so the file has no Parent, unlike SMO's DataFile.
        ''' </summary>
        Public Sub New(ByVal fileGroup As FileGroup, ByVal name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
