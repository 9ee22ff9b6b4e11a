' Stand-in for the ERP vendor's application object (Eticadata.ERP): sign-in, company and year
' against the data files of DadosErp, the licence that always refuses, and the messages.
Namespace Eticadata.ERP

  Public Class EtiAplicacao

    Public Enum LoginResult
      OK = 0
      PasswordIncorrect = 1
      LoginNotFound = 2
      UserGroupBlocked = 3
      Autenticado = OK
      InvalidLogin = PasswordIncorrect
    End Enum

    Friend Sistema As XElement
    Private myAutenticado As Boolean
    Private myEmpresa As New Empresa(Me, Nothing)
    Private myExercicio As New Exercicio(Nothing)

    Public ReadOnly Property ActiveEmpresa As Empresa
      Get
        Return myEmpresa
      End Get
    End Property

    Public ReadOnly Property ActiveExercicio As Exercicio
      Get
        Return myExercicio
      End Get
    End Property

    Public ReadOnly Property ActiveLicenca As New Licenca
    Public ReadOnly Property Resources As New Resources
    Public ReadOnly Property Movimentos As Global.Eticadata.Controls.Movimentos

    Public Sub New()
      Movimentos = New Global.Eticadata.Controls.Movimentos(Me)
    End Sub

    Public Function InitializeEtiApp(appName As String, servidor As String, sistema As String, loginBD As String, passBD As String,
                                     Optional directoriaReports As String = "", Optional p7 As String = "", Optional p8 As String = "",
                                     Optional p9 As String = "", Optional p10 As String = "", Optional p11 As Boolean = False,
                                     Optional p12 As String = "", Optional p13 As String = "") As Boolean
      Dim xml As XElement = DadosErp.CarregaSistema(sistema)
      If xml Is Nothing OrElse Not String.Equals(CStr(xml.@servidor), servidor, StringComparison.OrdinalIgnoreCase) _
         OrElse xml.@loginBD <> loginBD OrElse xml.@passBD <> passBD Then
        Return False
      End If
      Me.Sistema = xml
      myAutenticado = False
      Return True
    End Function

    Public Function Login(utilizador As String, password As String) As LoginResult
      Return Autentica(DadosErp.Autentica(Sistema, utilizador, password, True))
    End Function

    Public Function LoginDomain() As LoginResult
      Return Autentica(DadosErp.Autentica(Sistema, Environment.UserName, Nothing, False))
    End Function

    Private Function Autentica(resultado As LoginResult) As LoginResult
      myAutenticado = (resultado = LoginResult.OK)
      Return resultado
    End Function

    Public Sub OpenEmpresa(codigo As String)
      If Not myAutenticado Then Throw New Exception("Não existe um utilizador com sessão iniciada no ERP.")
      Dim xml As XElement = DadosErp.Empresa(Sistema, codigo)
      If xml Is Nothing Then Throw New Exception("Empresa '" & codigo & "' não existe.")
      myEmpresa = New Empresa(Me, xml)
      myExercicio = New Exercicio(Nothing)
    End Sub

    Public Sub OpenExercicio(codigo As String)
      myEmpresa.OpenExercicio(codigo)
    End Sub

    Friend Sub SetExercicio(xml As XElement)
      myExercicio = New Exercicio(xml)
    End Sub
  End Class

  Public Class Empresa
    Private ReadOnly myApp As EtiAplicacao
    Friend ReadOnly Xml As XElement

    Friend Sub New(app As EtiAplicacao, xml As XElement)
      myApp = app
      Me.Xml = xml
    End Sub

    Public Sub OpenExercicio(codigo As String)
      Dim ex As XElement = If(Xml Is Nothing, Nothing, Xml.Elements("exercicio").FirstOrDefault(Function(e) e.@codigo = codigo))
      If ex Is Nothing Then Throw New Exception("Exercício '" & codigo & "' não existe.")
      myApp.SetExercicio(ex)
    End Sub

    Public Function GetConnectionBD() As EtiConnNetBD
      Return New EtiConnNetBD
    End Function

    Public Function LimiteRegistosNet(conn As EtiConnNetBD, movCte As MovCte, Optional tpDoc As modGeral.TpDocLimite = modGeral.TpDocLimite.FactBase) As Boolean
      Return True
    End Function
  End Class

  Public Class Exercicio
    Public ReadOnly Property Codigo As String

    Friend Sub New(xml As XElement)
      Codigo = If(xml Is Nothing, "", xml.@codigo)
    End Sub
  End Class

  ''' <summary>The licence stand-in: it always refuses, whatever is asked.</summary>
  Public Class Licenca
    Public ReadOnly Property blnErrLicenca As Boolean = True
    Public ReadOnly Property IsNew As Boolean = False
    Public ReadOnly Property IsDemonstrativa As Boolean = False

    Public ReadOnly Property TemModulo(modulo As EtiEnums.etiModulos) As Boolean
      Get
        Return False
      End Get
    End Property

    Public Function GetMensagem() As String
      Return ""
    End Function

    Public Function strLastMsgErr() As String
      Return "Licença inválida: não existe licença para este produto."
    End Function
  End Class

  Public Class EtiEnums
    Public Enum etiModulos
      EtiBackOffice
      RiaServer
    End Enum
  End Class

  Public Class MovCte
    Public ReadOnly Property Aplicacao As EtiAplicacao

    Public Sub New(app As EtiAplicacao)
      Aplicacao = app
    End Sub
  End Class

  Public Class EtiConnNetBD
    Private ReadOnly myConnection As New System.Data.SqlClient.SqlConnection

    Public Function Connection() As System.Data.IDbConnection
      Return myConnection
    End Function
  End Class

  Public Module modGeral
    Public Enum TpDocLimite
      FactBase
    End Enum

    Public Sub DaNomeMaquina(ByRef idMaquina As Integer, ByRef nomeMaquina2 As String, ByRef nomeMaquina As String)
      nomeMaquina = Environment.MachineName
      nomeMaquina2 = nomeMaquina
    End Sub
  End Module

  Public Class CultureInfoEti
    Public ReadOnly Property Code As String
    Public ReadOnly Property TwoLetterISOLanguageName As String

    Public Sub New(name As String)
      Code = name
      TwoLetterISOLanguageName = Globalization.CultureInfo.GetCultureInfo(name).TwoLetterISOLanguageName
    End Sub
  End Class

  ''' <summary>One reversible encoding: the UTF-8 bytes XOR a fixed key, in Base64.</summary>
  Public Class Encriptacoes
    Private Shared ReadOnly Chave As Byte() = Text.Encoding.ASCII.GetBytes("EtiStandIn")

    Public Shared Function Encrypt(texto As String) As String
      Return Convert.ToBase64String(Xor_(Text.Encoding.UTF8.GetBytes(texto)))
    End Function

    Public Shared Function Decrypt(texto As String) As String
      Return Text.Encoding.UTF8.GetString(Xor_(Convert.FromBase64String(texto)))
    End Function

    Public Shared Function EncriptaConfigSrv(texto As String, desencriptar As Boolean) As String
      Return If(desencriptar, Decrypt(texto), Encrypt(texto))
    End Function

    Private Shared Function Xor_(bytes As Byte()) As Byte()
      For i As Integer = 0 To bytes.Length - 1
        bytes(i) = bytes(i) Xor Chave(i Mod Chave.Length)
      Next
      Return bytes
    End Function
  End Class

  Public Class Resources
    Public Enum enumMSGETI
      MSGETI_ExtFrm_Cre
      MSGETI_ExtFrm_Deb
      MSGETI_ExtFrm_Sld
      MSGETI_ExtFrm_SldCre
      MSGETI_ExtFrm_SldDeb
      MSGETI_ExtFrm_SldsCre
      MSGETI_ExtFrm_SldsDeb
      MSGETI_ExtFrm_Sld2
      MSGETI_ExtFrm_SSld
      MSGETI_ExtFrm_Cc
      MSGETI_ExtFrm_Fc
      MSGETI_ExtFrm_A
      MSGETI_FM_CF
      TMETIN_ERRLINCENCA
      ETIEXC_INICIALIZA
      TMETIN_PREENCHER_DADOS
      TMETIN_LOGINERRO
      ETIUM_PASSEXP
      ETIERR_BAOPEMPRESA
      ETIERRLICENLIMIT
      ETReq_Password_Invalid
      ETlib_UserNotFound
      ETReq_ConnectionProblemBDServer
      ETErro_BDGestaoNaoDefinida
      ETReq_NConseguratPedirLicenca
      ParaTesteSemAdSolo10Clie
      ETPro_SemLicencaParaEstaApp
      ETi0276
    End Enum

    Private Shared ReadOnly Mensagens As New Dictionary(Of enumMSGETI, String) From {
      {enumMSGETI.MSGETI_ExtFrm_Cre, "Cre"}, {enumMSGETI.MSGETI_ExtFrm_Deb, "Deb"}, {enumMSGETI.MSGETI_ExtFrm_Sld, "Sld"},
      {enumMSGETI.MSGETI_ExtFrm_SldCre, "SldCre"}, {enumMSGETI.MSGETI_ExtFrm_SldDeb, "SldDeb"},
      {enumMSGETI.MSGETI_ExtFrm_SldsCre, "SldsCre"}, {enumMSGETI.MSGETI_ExtFrm_SldsDeb, "SldsDeb"},
      {enumMSGETI.MSGETI_ExtFrm_Sld2, "Sld2"}, {enumMSGETI.MSGETI_ExtFrm_SSld, "SSld"}, {enumMSGETI.MSGETI_ExtFrm_Cc, "Cc"},
      {enumMSGETI.MSGETI_ExtFrm_Fc, "Fc"}, {enumMSGETI.MSGETI_ExtFrm_A, "A"}, {enumMSGETI.MSGETI_FM_CF, "CF"},
      {enumMSGETI.TMETIN_ERRLINCENCA, "Erro na licença."},
      {enumMSGETI.ETIEXC_INICIALIZA, "Não foi possível inicializar a aplicação."},
      {enumMSGETI.TMETIN_PREENCHER_DADOS, "Preencha corretamente os dados de acesso."},
      {enumMSGETI.TMETIN_LOGINERRO, "Utilizador ou palavra-passe inválidos."},
      {enumMSGETI.ETIUM_PASSEXP, "O utilizador está bloqueado."},
      {enumMSGETI.ETIERR_BAOPEMPRESA, "Erro ao abrir a empresa. "},
      {enumMSGETI.ETIERRLICENLIMIT, "Atingiu o limite de registos da licença."},
      {enumMSGETI.ETReq_Password_Invalid, "Palavra-passe inválida."},
      {enumMSGETI.ETlib_UserNotFound, "Utilizador não encontrado."},
      {enumMSGETI.ETReq_ConnectionProblemBDServer, "Problema na ligação ao servidor de base de dados."},
      {enumMSGETI.ETErro_BDGestaoNaoDefinida, "Base de dados de gestão não definida. "},
      {enumMSGETI.ETReq_NConseguratPedirLicenca, "Não foi possível obter a licença."},
      {enumMSGETI.ParaTesteSemAdSolo10Clie, "Versão de teste: limite de registos atingido."},
      {enumMSGETI.ETPro_SemLicencaParaEstaApp, "Não tem licença para esta aplicação."},
      {enumMSGETI.ETi0276, "Preencha todos os dados de acesso."}}

    Public Function GetMsg(codigo As enumMSGETI) As String
      Return Mensagens(codigo)
    End Function
  End Class

End Namespace
