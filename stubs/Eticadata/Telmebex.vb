' Stand-in for the vendor's sign-in support (namespaces Eticadata and Telmebex.*): custom data for
' the sign-in service, the ini file, translated sign-in messages, and plain stand-ins for the
' updater and the SaaS sign-in service (this is a desktop install that needs no update).
Imports System.Windows.Forms

Namespace Eticadata
  Public Class LoginData
    ''' <summary>One string from which the sign-in service reads server and system back.</summary>
    Public Shared Function GetCustomData(server As String, system As String, key As String, notIntegrated As Boolean, flag As Boolean, lang As String, Optional machine As String = "") As String
      Return String.Join("|", server, system, key, notIntegrated, flag, lang, machine)
    End Function

    Public Shared Function GetCustomDataSaaS(mode As Short, flag As Boolean, lang As String) As String
      Return String.Join("|", "", "", mode, flag, lang)
    End Function
  End Class

  Public Class CultureLang
    Public Shared Function GetCultureLang() As String
      Return Globalization.CultureInfo.CurrentUICulture.Name
    End Function
  End Class
End Namespace

Namespace Eticadata.Common
  Public Class UIUtils
  End Class
End Namespace

Namespace Telmebex
  Public Class LoginMessages
    Public Enum enumMSGETI
      ENDPOINTINDISPONIVEL
      LOGINVAZIO
      ENDERECOSERIVCO
      UPDATEOPCIONAL
      UPDATEOBRIGATORIO
      UPDATENAOCOMPATIVEL
      NOMEFICHEIROIDIOMAINVALIDO
      NOMECONTROLADOR
      NOMEBASEDADOS
      LOGINNAOIDENTIFICADO
      LICENCAEXPIRADA
      ERRODATASYSTEMA
    End Enum

    Private Shared ReadOnly Mensagens As New Dictionary(Of enumMSGETI, String()) From {
      {enumMSGETI.ENDPOINTINDISPONIVEL, {"O serviço não está disponível.", "The service is not available."}},
      {enumMSGETI.LOGINVAZIO, {"Indique o utilizador.", "Enter the user name."}},
      {enumMSGETI.ENDERECOSERIVCO, {"Indique um endereço de serviço válido.", "Enter a valid service address."}},
      {enumMSGETI.UPDATEOPCIONAL, {"Existe uma atualização. Deseja instalá-la?", "An update is available. Install it?"}},
      {enumMSGETI.UPDATEOBRIGATORIO, {"A versão {0} tem de ser atualizada para {1}.", "Version {0} must be updated to {1}."}},
      {enumMSGETI.UPDATENAOCOMPATIVEL, {"A versão {0} não é compatível com {1}.", "Version {0} is not compatible with {1}."}},
      {enumMSGETI.NOMEFICHEIROIDIOMAINVALIDO, {"Ficheiro de idioma inválido.", "Invalid language file."}},
      {enumMSGETI.NOMECONTROLADOR, {"Indique o servidor SQL.", "Enter the SQL server."}},
      {enumMSGETI.NOMEBASEDADOS, {"Indique a base de dados de sistema.", "Enter the system database."}},
      {enumMSGETI.LOGINNAOIDENTIFICADO, {"Utilizador ou palavra-passe inválidos.", "Invalid user or password."}},
      {enumMSGETI.LICENCAEXPIRADA, {"A licença expirou.", "The licence has expired."}},
      {enumMSGETI.ERRODATASYSTEMA, {"A data do sistema não está correta.", "The system date is wrong."}}}

    Public Shared Function GetTranlatedMessage(mensagem As enumMSGETI, idioma As String, Optional args As String() = Nothing) As String
      Dim texto As String = Mensagens(mensagem)(If(Convert.ToString(idioma).StartsWith("en"), 1, 0))
      Return If(args Is Nothing, texto, String.Format(texto, args))
    End Function
  End Class

  Public Class AppVersion
    Public Shared Function GetVersionAssembly() As String
      Return GetType(AppVersion).Assembly.GetName().Version.ToString()
    End Function
  End Class
End Namespace

Namespace Telmebex.Common
  Public Class BootInfo
    Public Property BaseDll As String
    Public Property BaseClass As String
    Public Property BaseMethod As String
    Public Property DirectoriaSysTools As String
    Public Property SqlLoginInfo As String
    Public Property OcultarRefTelmebex As Boolean
    Public Property ServerURL As String
    Public Property SqlServerName As String
    Public Property SystemDbName As String
    Public Property Login As String
    Public Property Pwd As String
    Public Property IsLoginDomain As Boolean
    Public Property Language As String
    Public Property ScaleFactor As Drawing.SizeF
    Public Property UserDataPath As String
    Public Property IsSaas As Boolean
    Public Property SaasSpecificPath As String
    Public Property CurrentSaasMode As Telmebex.SaasSuport.SaasMode
    Public Property ConnectionStringComplement As String
    Public Property SessionId As String
  End Class

  Public Class EtiLoginText
    Inherits TextBox
  End Class

  Public Class LoginUtil
    Public Enum LoginResults
      Ok = 0
      UnixDateError = 1
      LicenseExpired = 2
      Catchall = 3
    End Enum
  End Class

  ''' <summary>Plain stand-in for the updater: this install is always up to date.</summary>
  Public Class UpdateManager
    Public Enum UpdType
      NaoDefinido
      Obrigatoria
      NaoCompativel
      Opcional
    End Enum

    Public Sub New(url As String, userDataPath As String)
    End Sub

    Public Function MustUpdate(localSetupVer As String, ByRef tipoUpd As UpdType, ByRef serverSetupVer As String) As Boolean
      serverSetupVer = localSetupVer
      Return False
    End Function

    Public Shared Sub StartSetupExe(url As String)
      Process.Start(url & "Setup/")
    End Sub

    Public Shared Sub StartUpdateExe(url As String, userDataPath As String)
      Process.Start(url & "Setup/")
    End Sub
  End Class
End Namespace

Namespace Telmebex.Infrastruct
  Public Class CookieManagerMessageInspector
    Public Shared ReadOnly Property Instance As New CookieManagerMessageInspector
    Public ReadOnly Property SharedCookieContainer As New Net.CookieContainer
  End Class

  ''' <summary>key=value lines under [section] headers.</summary>
  Public Class IniFile
    Private ReadOnly myValores As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ficheiro As String, criaSeNaoExiste As Boolean)
      If Not File.Exists(ficheiro) Then Return
      Dim seccao As String = ""
      For Each linha As String In File.ReadAllLines(ficheiro)
        linha = linha.Trim()
        If linha.StartsWith("[") AndAlso linha.EndsWith("]") Then
          seccao = linha.Substring(1, linha.Length - 2)
        ElseIf linha.Contains("=") Then
          ChangeValue(linha.Substring(0, linha.IndexOf("=")), seccao, linha.Substring(linha.IndexOf("=") + 1))
        End If
      Next
    End Sub

    Public Function ReadValue(chave As String, seccao As String, valorPorDefeito As String) As String
      Dim valores As Dictionary(Of String, String) = Nothing
      Dim valor As String = Nothing
      If myValores.TryGetValue(seccao, valores) AndAlso valores.TryGetValue(chave, valor) Then Return valor
      Return valorPorDefeito
    End Function

    Public Sub ChangeValue(chave As String, seccao As String, valor As String)
      If Not myValores.ContainsKey(seccao) Then myValores(seccao) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
      myValores(seccao)(chave) = valor
    End Sub

    Public Sub Save(ficheiro As String)
      File.WriteAllLines(ficheiro, myValores.SelectMany(Function(s) {"[" & s.Key & "]"}.Concat(s.Value.Select(Function(v) v.Key & "=" & v.Value))))
    End Sub

    Public Shared Function GetUserDataPath(args As String(), executavel As String) As String
      Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Path.GetFileNameWithoutExtension(executavel))
    End Function
  End Class
End Namespace

Namespace Telmebex.SaasSuport
  Public Enum SaasMode
    LocalApp
    OnPremisses
  End Enum

  Public Class MakeLoginResult
    Public Property Url As String
    Public Property DBServer As String
    Public Property DBServerLogin As String
    Public Property DBServerPwd As String
    Public Property DBSystem As String
    Public Property SpecificPath As String
  End Class

  ''' <summary>Plain stand-in for the SaaS sign-in service: this is a desktop install, and the service answers no address.</summary>
  Public Class LoginSaaS
    Public Shared Function IsDesktopAppSaas() As Boolean
      Return False
    End Function

    Public Shared Function GetDesktopAppSaasMode() As SaasMode
      Return SaasMode.LocalApp
    End Function

    Public Shared Function MakeLogin(utilizador As String, password As String, modo As SaasMode) As MakeLoginResult
      Return New MakeLoginResult
    End Function
  End Class
End Namespace
