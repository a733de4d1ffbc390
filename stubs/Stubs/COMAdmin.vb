' Stand-in for the COM+ catalog (COMAdmin), a Windows host service that is not on this machine.
' Only the members that CfgSrv calls. The catalog, its applications and their components, is kept
' in one XML file beside the program, or at the path in the environment variable COMADMIN_CATALOG,
' so that its state outlives the program: SaveChanges writes it and Populate reads it.
Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq

Namespace COMAdmin
    Public Class COMAdminCatalog
        Friend Shared Function Fic() As String
            Dim Env As String = Environment.GetEnvironmentVariable("COMADMIN_CATALOG")
            Return If(String.IsNullOrEmpty(Env), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COMAdminCatalog.xml"), Env)
        End Function

        Friend Shared Function Crg() As XElement
            Return If(File.Exists(Fic()), XElement.Load(Fic()), New XElement("Catalog"))
        End Function

        Friend Shared Function App(ByVal Ctl As XElement, ByVal Nom As String) As XElement
            Dim Ret As XElement = Ctl.Elements("Application").FirstOrDefault(Function(A) String.Equals(CStr(A.Attribute("Name")), Nom, StringComparison.OrdinalIgnoreCase))
            If Ret Is Nothing Then Throw New COMException(String.Format("La aplicación '{0}' no existe en el catálogo", Nom))
            Return Ret
        End Function

        Public Function GetCollection(ByVal bstrCollName As String) As COMAdminCatalogCollection
            Return New COMAdminCatalogCollection(bstrCollName, Nothing)
        End Function

        ''' <summary>
        ''' Only adds one to the application's Shutdowns count in the catalog file, while the real
        ''' ShutdownApplication stops the application's running server processes.
        ''' </summary>
        Public Sub ShutdownApplication(ByVal bstrAppIdOrName As String)
            Dim Ctl As XElement = Crg()
            Dim Apl As XElement = App(Ctl, bstrAppIdOrName)
            Apl.SetAttributeValue("Shutdowns", CInt(If(CStr(Apl.Attribute("Shutdowns")), "0")) + 1)
            Ctl.Save(Fic())
        End Sub

        ''' <summary>
        ''' Adds to the application one component for each public class of the .NET assembly, named
        ''' Namespace.Class as a ProgID is.
        ''' </summary>
        Public Sub InstallComponent(ByVal bstrApplIdOrName As String, ByVal bstrDLL As String, ByVal bstrTLB As String, ByVal bstrPSDLL As String)
            If Not File.Exists(bstrDLL) Then Throw New FileNotFoundException("No se encontró el archivo " & bstrDLL, bstrDLL)
            Dim Ctl As XElement = Crg()
            Dim Apl As XElement = App(Ctl, bstrApplIdOrName)
            ' Reads the file as a .NET assembly and takes its exported classes, so a native COM
            ' DLL fails to load here, while the real InstallComponent registers such a DLL from
            ' its type library.
            For Each Tip As Type In Assembly.Load(File.ReadAllBytes(bstrDLL)).GetExportedTypes().Where(Function(T) T.IsClass)
                Apl.Elements("Component").Where(Function(C) CStr(C.Attribute("Name")) = Tip.FullName).Remove()
                Apl.Add(New XElement("Component", New XAttribute("Key", Guid.NewGuid.ToString("B")), New XAttribute("Name", Tip.FullName), New XAttribute("DLL", Path.GetFullPath(bstrDLL))))
            Next
            Ctl.Save(Fic())
        End Sub
    End Class

    Public Class COMException
        Inherits Exception
        Public Sub New(ByVal Msg As String)
            MyBase.New(Msg)
        End Sub
    End Class

    Public Class COMAdminCatalogCollection
        Private ReadOnly Nom As String, KeyPdr As String
        Private Itms As New List(Of COMAdminCatalogObject)

        Friend Sub New(ByVal Nombre As String, ByVal Pdr As String)
            Nom = Nombre
            KeyPdr = Pdr
        End Sub

        Private Function Nds(ByVal Ctl As XElement) As IEnumerable(Of XElement)
            Select Case Nom
                Case "Applications" : Return Ctl.Elements("Application")
                Case "Components" : Return Ctl.Elements("Application").Where(Function(A) CStr(A.Attribute("Key")) = KeyPdr).Elements("Component")
                Case Else : Return Enumerable.Empty(Of XElement)()
            End Select
        End Function

        Public Sub Populate()
            Itms = Nds(COMAdminCatalog.Crg()).Select(Function(E) New COMAdminCatalogObject(E)).ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Itms.Count
            End Get
        End Property

        Public Function Item(ByVal lIndex As Integer) As COMAdminCatalogObject
            Return Itms(lIndex)
        End Function

        Public Function Add() As COMAdminCatalogObject
            Dim Obj As New COMAdminCatalogObject(New XElement(If(Nom = "Applications", "Application", "Component"), New XAttribute("Key", Guid.NewGuid.ToString("B"))))
            Itms.Add(Obj)
            Return Obj
        End Function

        Public Function GetCollection(ByVal bstrCollName As String, ByVal varObjectKey As Object) As COMAdminCatalogCollection
            Return New COMAdminCatalogCollection(bstrCollName, CStr(varObjectKey))
        End Function

        ''' <summary>
        ''' Writes the values of this collection's objects to the catalog file, adding the new ones.
        ''' </summary>
        Public Function SaveChanges() As Integer
            Dim Ctl As XElement = COMAdminCatalog.Crg()
            Dim Pdr As XElement = If(Nom = "Applications", Ctl, Ctl.Elements("Application").First(Function(A) CStr(A.Attribute("Key")) = KeyPdr))
            For Each Obj As COMAdminCatalogObject In Itms
                Dim Nd As XElement = Nds(Ctl).FirstOrDefault(Function(E) CStr(E.Attribute("Key")) = Obj.Key)
                If Nd Is Nothing Then
                    Pdr.Add(Obj.Nd)
                Else
                    Nd.ReplaceAttributes(Obj.Nd.Attributes())
                End If
            Next
            Ctl.Save(COMAdminCatalog.Fic())
            ' Returns the number of every object in the collection, changed or not, while the real
            ' SaveChanges returns only the number of objects it changed.
            Return Itms.Count
        End Function
    End Class

    Public Class COMAdminCatalogObject
        Friend ReadOnly Nd As XElement

        Friend Sub New(ByVal Elm As XElement)
            Nd = New XElement(Elm.Name, Elm.Attributes())
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return CStr(Nd.Attribute("Key"))
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return CStr(Value("Name"))
            End Get
        End Property

        Public Property Value(ByVal bstrPropName As String) As Object
            Get
                ' Every value comes back as a string or Nothing, while the real catalog object
                ' returns typed values such as Boolean or Integer.
                Return CStr(Nd.Attribute(bstrPropName))
            End Get
            Set(ByVal value As Object)
                Nd.SetAttributeValue(bstrPropName, value)
            End Set
        End Property
    End Class
End Namespace
