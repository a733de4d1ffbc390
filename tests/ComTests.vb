Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Xml.Linq
Imports Xunit

''' <summary>Step 5: the three packages in the COM+ catalog.</summary>
<Collection("Ui")>
Public Class ComTests
    Private ReadOnly Fx As Fx

    Public Sub New(ByVal Fx As Fx)
        Me.Fx = Fx
    End Sub

    ''' <summary>
    ''' The seven classes that must get the transaction timeout; Paso builds GEDAD_DMAdm.Dll with
    ''' these plus GEAD_DMOtro, so the DMADM package holds eight components and only seven of them
    ''' pass AsertaTiempos.
    ''' </summary>
    Private Shared ReadOnly Adm As String() = {"GEDAD_DMAdm.GEAD_DMGen", "GEDAD_DMCtb.GECN_DMGen", "GEDAD_DMAdm.GEAD_DMProLprc", "GEDAD_DMAdm.GEAD_DMTbj",
                                               "GEDAD_DMAdm.GECM_DMEncPFA", "GEDAD_DMAdm.GEIN_DMCtlTom", "GEDAD_DMAdm.GEIN_DMTomTrj"}

    ''' <summary>A DLL of test data beside the program whose public classes carry the given names.</summary>
    Friend Shared Sub Dll(ByVal Fic As String, ByVal ParamArray Clases As String())
        Dim Nom As String = Path.GetFileNameWithoutExtension(Fic)
        Dim Asm = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName(Nom), AssemblyBuilderAccess.Save, Fx.Dir)
        ' The module is written into the same file as the assembly, so Asm.Save leaves one DLL at
        ' Fic holding the manifest and the empty public classes.
        Dim Mdl = Asm.DefineDynamicModule(Nom, Fic)
        For Each Cls As String In Clases
            ' A dotted name splits into namespace and class, so "GEDAD_DMAdm.GEAD_DMGen" becomes
            ' class GEAD_DMGen in namespace GEDAD_DMAdm, and its FullName, the component name the
            ' catalog records, is the string given.
            Mdl.DefineType(Cls, TypeAttributes.Public Or TypeAttributes.Class).CreateType()
        Next
        Asm.Save(Fic)
    End Sub

    Friend Shared Function Ctl() As XElement
        Return XElement.Load(Environment.GetEnvironmentVariable("COMADMIN_CATALOG"))
    End Function

    ''' <summary>Exactly the seven DMAdm components have the transaction timeout turned on.</summary>
    Private Shared Sub AsertaTiempos(ByVal Cmps As IEnumerable(Of XElement))
        ' Both sides are sorted, so order is free but the sets must match exactly: GEAD_DMOtro
        ' with the flag, or a DMAdm class without it, fails. Only the text "true" counts as on.
        Assert.Equal(Adm.OrderBy(Function(N) N), Cmps.Where(Function(C) CStr(C.Attribute("ComponentTransactionTimeoutEnabled")) = "true").Select(Function(C) CStr(C.Attribute("Name"))).OrderBy(Function(N) N))
    End Sub

    Private Shared Function Paso() As frmCfgSrv
        ' Removing the catalog file gives each test an empty catalog, since the catalog stub then
        ' starts from a bare Catalog element.
        File.Delete(Environment.GetEnvironmentVariable("COMADMIN_CATALOG"))
        Dll("GEDAD_DMAdm.Dll", Adm.Concat({"GEDAD_DMAdm.GEAD_DMOtro"}).ToArray())
        Dll("GEDSM_DMSmf.Dll", "GEDSM_DMSmf.GESM_DMGen")
        Dll("GE_VrfVrs.dll", "GE_VrfVrs.clsVrfVrs")
        Fx.Reg_Ini().Close()
        Dim F = Fx.Frm()
        F.cmdGoRegComp.PerformClick()
        ' This password is what RegistraLosTresPaquetes expects to find as Password on every
        ' package.
        F.txtPswComp.Text = "clave"
        Return F
    End Function

    <Fact>
    Public Sub RegistraLosTresPaquetes()
        Fx.Ui(Sub()
                  Dim F = Paso()
                  F.cmdUsrAct.PerformClick()
                  ' Only the end is checked, so whatever precedes the Windows user name, such as a
                  ' domain, is allowed.
                  Assert.EndsWith(Environment.UserName, F.txtUsrComp.Text)
                  F.txtUsrComp.Text = "srvlattice"
                  Assert.Equal({"Componentes registrados"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Assert.True(F.fraMtrPro.Visible)
                  ' ToDictionary throws on a repeated name, so this also checks that no package is
                  ' created twice.
                  Dim Apps = Ctl().Elements("Application").ToDictionary(Function(A) CStr(A.Attribute("Name")))
                  Assert.Equal({"Dalrenix DMADM", "Dalrenix DMSMF", "Dalrenix VrfVrs"}, Apps.Keys.OrderBy(Function(N) N))
                  Assert.All(Apps.Values, Sub(A) Assert.Equal({"srvlattice", "clave", "false"}, {CStr(A.Attribute("Identity")), CStr(A.Attribute("Password")), CStr(A.Attribute("ApplicationAccessChecksEnabled"))}))
                  Dim Cmps = Apps("Dalrenix DMADM").Elements("Component")
                  AsertaTiempos(Cmps)
                  Assert.Equal(8, Cmps.Count)
                  Assert.Equal("GEDSM_DMSmf.GESM_DMGen", CStr(Apps("Dalrenix DMSMF").Element("Component").Attribute("Name")))
                  Assert.Equal("GE_VrfVrs.clsVrfVrs", CStr(Apps("Dalrenix VrfVrs").Element("Component").Attribute("Name")))
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub PaqueteConOtrasMayusculas_ConfiguraSusComponentes()
        Fx.Ui(Sub()
                  Dim F = Paso()
                  ' Written after Paso and in other capitals, so the test passes only if the
                  ' components go into this existing application of key {1}, found by a name
                  ' lookup that ignores case as the stub's App does; Single also fails if a second
                  ' application with that key appears.
                  File.WriteAllText(Environment.GetEnvironmentVariable("COMADMIN_CATALOG"), "<Catalog><Application Key='{1}' Name='DALRENIX DMADM' /></Catalog>")
                  Assert.Equal({"Componentes registrados"}, Fx.Modal(Sub() F.cmdPro.PerformClick()))
                  Dim Cmps = Ctl().Elements("Application").Single(Function(A) CStr(A.Attribute("Key")) = "{1}").Elements("Component")
                  AsertaTiempos(Cmps)
                  F.Close()
              End Sub)
    End Sub

    <Fact>
    Public Sub DllQueNoEsta_MuestraErrorYSeQueda()
        Fx.Ui(Sub()
                  Dim F = Paso()
                  ' Deleting the third DLL after Paso makes InstallComponent throw
                  ' FileNotFoundException with the path; the test expects one error message naming
                  ' the file and the window left on the registration step.
                  File.Delete(Path.Combine(Fx.Dir, "GE_VrfVrs.dll"))
                  Dim Msg = Fx.Modal(Sub() F.cmdPro.PerformClick())
                  Assert.StartsWith("Error registrando los componentes", Assert.Single(Msg))
                  Assert.Contains("GE_VrfVrs.dll", Msg(0))
                  Assert.True(F.fraRegComp.Visible)
                  F.Close()
              End Sub)
    End Sub
End Class
