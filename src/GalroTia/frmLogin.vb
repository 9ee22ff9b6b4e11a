' A login dialog that signs a user in through SOAP web services, then opens the matching company
' and fiscal year in the shared ribbon application object. On load it restores the last server
' URL, encrypted credentials, database and system from the per-user VB settings store, then fills
' the database, system and language lists from the server. OK_Click runs ValidateInfo, which
' authenticates and fills MyRibbon and mySqlLoginInfo. Only after that does it initialise and log
' in the application, check the licence, and save settings on success. The Info and Shrinked
' layouts look the same, and the buttons toggle between Expanded and Shrinked.
Imports System.IO
Imports System.ServiceModel
Imports Eticadata.ERP


Namespace GalroTia
Partial Public Class FrmLogin

  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Info and Shrinked produce identical panel visibility in SetFormState; only currentState tells
  ''' them apart.
  ''' </summary>
  Private Enum FormState
    Shrinked
    Expanded
    Info
  End Enum

  ''' <summary>
  ''' Member names must equal the upper-cased two-letter language name of the selected culture,
  ''' because TranslateMe parses that text into this enum.
  ''' </summary>
  Private Enum Idioma
    PT
    ES
    EN
    FR
  End Enum

  Dim myUiUtils As Global.Eticadata.Common.UIUtils
  Private myAppName As String = "BAddIn"
  Dim myDirectoriaReports As String
  ''' <summary>
  ''' Application and section names under which GetSetting and SaveSetting keep every value this
  ''' form reads and writes.
  ''' </summary>
  Public Shared cAppName As String = "GalroTiaV16"
  Public Shared cAppSection As String = "Excel"
  Dim lastServer, lastServerUser, lastServerPwd As String
  Dim myIsAdm As Boolean = False
  Dim myIdxNovoSistema As Integer = -1
  Dim myIsNewSistema As Boolean = False
  Dim myIsRecuperaBD As Boolean = False
  Private myUseWindowsLogin As Boolean = False
  ''' <summary>
  ''' Restores the saved state into the controls. It reads the stored dbName, empresa, exercicio and
  ''' sistema into fields that later handlers compare against. If the saved URL answers, it also
  ''' binds the server's database list and reselects the saved database.
  ''' </summary>
  Private Sub ReadSettings()

    Dim blnShowConfig As String = GetSetting(cAppName, cAppSection, "ShowConfig", Boolean.TrueString)
    If Not Boolean.TryParse(GetSetting(cAppName, cAppSection, "UseWindowsLogin", Boolean.TrueString), myUseWindowsLogin) Then
      myUseWindowsLogin = False
    End If

    ChkIntegrado.Checked = False
    ChkIntegrado.Visible = False

    ServerTextBox.Text = GetSetting(cAppName, cAppSection, "SrvUrl", String.Empty)
    Dim tmpinfo As String = GetSetting(cAppName, cAppSection, "ConfigNet", String.Empty)
    ' ConfigNet is stored as "#" + encrypted "user|password" + "#". Mid(…, 2, Len - 2) drops the
    ' first and last characters, so "#XYZ#" (length 5) becomes "XYZ" before decryption.
    If Len(tmpinfo) <> 0 Then
      If Len(tmpinfo) - 2 > 0 Then
        tmpinfo = Mid(tmpinfo, 2, Len(tmpinfo) - 2)
        tmpinfo = Encriptacoes.Decrypt(tmpinfo)
        ' Splits at the first "|" only. Decrypted "abc|pw" gives InStr = 4, user "abc", and
        ' password Mid from position 3 + 2 = 5, which is "pw". An empty user or a missing "|"
        ' leaves both boxes untouched.
        If InStr(tmpinfo, "|") - 1 > 0 Then
          UsernameTextBox.Text = Strings.Left(tmpinfo, InStr(tmpinfo, "|") - 1)
          PasswordTextBox.Text = Mid(tmpinfo, Len(UsernameTextBox.Text) + 2)
        End If
      End If
    End If

    dbName = GetSetting(cAppName, cAppSection, "dbName", String.Empty)
    empresa = GetSetting(cAppName, cAppSection, "Empresa", String.Empty)
    exercicio = GetSetting(cAppName, cAppSection, "Exercicio", String.Empty)
    sistema = GetSetting(cAppName, cAppSection, "Sistema", String.Empty)

    ' The DbComboBox_SelectedIndexChanged handler fires as soon as the data source or index is
    ' set, so the system list is fetched here too.
    If ValidateUrl(ServerTextBox.Text) Then
      Dim helperClient = GetServiceClient(ServerTextBox.Text)
      Dim mylist = helperClient.GetServers()
      helperClient.Close()
      DbComboBox.DataSource = mylist
      If Not String.IsNullOrEmpty(dbName) Then
        DbComboBox.SelectedIndex = DbComboBox.Items.IndexOf(dbName)
      End If
    End If


  End Sub

  ''' <summary>
  ''' Returns only the user part of ConfigNet, using the same strip, decrypt and first-"|" rule as
  ''' ReadSettings. It returns an empty string when the setting is missing, too short, or has no
  ''' user before "|".
  ''' </summary>
  Private Function GetConfigUser() As String
    Dim tmpinfo As String = GetSetting(cAppName, cAppSection, "ConfigNet", String.Empty)

    Dim user As String
    If Len(tmpinfo) = 0 Then
      user = String.Empty
    ElseIf Len(tmpinfo) - 2 > 0 Then
      tmpinfo = Mid(tmpinfo, 2, Len(tmpinfo) - 2)
      tmpinfo = Encriptacoes.Decrypt(tmpinfo)
      If InStr(tmpinfo, "|") - 1 > 0 Then
        user = Strings.Left(tmpinfo, InStr(tmpinfo, "|") - 1)
      Else
        user = String.Empty
      End If
    Else
      user = String.Empty
    End If

    GetConfigUser = user
  End Function


  ''' <summary>
  ''' Called only after a fully successful login. The credentials are written in the exact "#…#"
  ''' format that ReadSettings and GetConfigUser strip back off.
  ''' </summary>
  Private Sub WriteSettings()
    Dim configNet As String
    SaveSetting(cAppName, cAppSection, "SrvUrl", ServerTextBox.Text)
    SaveSetting(cAppName, cAppSection, "dbName", DbComboBox.Text)
    configNet = "#" & Encriptacoes.Encrypt(UsernameTextBox.Text & "|" & PasswordTextBox.Text) & "#"
    SaveSetting(cAppName, cAppSection, "ConfigNet", configNet)
    SaveSetting(cAppName, cAppSection, "Sistema", cbSistemas.Text)
    SaveSetting(cAppName, cAppSection, "UseWindowsLogin", ChkIntegrado.Checked)
  End Sub

  ''' <summary>
  ''' The application object is published to MyRibbon before the designer code runs, so every later
  ''' handler can reach it through MyRibbon.myEtiApp.
  ''' </summary>
  Public Sub New(ByRef myeti As EtiAplicacao)
    MyRibbon.myEtiApp = myeti
    ' This call is required by the designer.
    InitializeComponent()
    SetFormState(FormState.Info)
    ' Add any initialization after the InitializeComponent() call.

  End Sub
  Dim currentState As FormState

  ''' <summary>
  ''' Layout is suspended on the form and both panels so that the visibility changes are applied in
  ''' one pass. The three background images are reassigned on every call, which also undoes any
  ''' hover images left on Ok and panel2.
  ''' </summary>
  Private Sub SetFormState(state As FormState)
    Me.SuspendLayout()
    panelColapsed.SuspendLayout()
    panelExpanded.SuspendLayout()
    If state = FormState.Expanded Then
      panelExpanded.Visible = True
      panelButExpanded.Visible = True
      panelColapsed.Visible = False
      panelButColapsed.Visible = False
      Panel1.Visible = True
      Panel1.BringToFront()

    ElseIf state = FormState.Shrinked Then
      panelExpanded.Visible = False
      panelButExpanded.Visible = False
      panelColapsed.Visible = True
      panelButColapsed.Visible = True
      Panel1.Visible = False

    Else
      panelExpanded.Visible = False
      panelButExpanded.Visible = False
      panelColapsed.Visible = True
      panelButColapsed.Visible = True
      Panel1.Visible = False

    End If
    Ok.BackgroundImage = My.Resources.Resources.Entrar
    panel2.BackgroundImage = My.Resources.Resources.Fechar
    Me.BackgroundImage = My.Resources.Resources.Login
    panelColapsed.ResumeLayout()
    panelExpanded.ResumeLayout()
    Me.ResumeLayout()
    currentState = state
  End Sub

  ''' <summary>
  ''' Shows either the credential inputs or the status label, never both: lblStatus always gets the
  ''' opposite of state.
  ''' </summary>
  Private Sub ChangeControlState(state As Boolean)
    UserNameLabel.Visible = state
    UsernameTextBox.Visible = state
    PasswordLabel.Visible = state
    PasswordTextBox.Visible = state
    Ok.Visible = state
    panelButExpanded.Visible = state
    lblStatus.Visible = Not state
  End Sub

  Sub ActSatus(ByVal message As String)
    lblStatus.Text = message
    lblStatus.Visible = True
  End Sub

  Private Sub SetObjectsVisible()
    Ok.Visible = True
    lblStatus.Visible = False

    UserNameLabel.Visible = True
    UsernameTextBox.Visible = True
    PasswordLabel.Visible = True
    PasswordTextBox.Visible = True
  End Sub

  Function RetrieveValues() As EtiAplicacao
    Return MyRibbon.myEtiApp
  End Function
  ''' <summary>
  ''' The first stage of login. It needs a server URL, a user name (plus a password unless
  ''' integrated login is checked), and a selected database and system; otherwise it returns False
  ''' without any network call. On success it leaves MyRibbon holding the server URL, the default
  ''' company and year, and the company and year lists. It also sets mySqlLoginInfo, which OK_Click
  ''' later decodes.
  ''' </summary>
  Private Function ValidateInfo() As Boolean
    Dim result As Boolean
    Dim isValidCredentials As Boolean

    If ChkIntegrado.Checked = False Then
      isValidCredentials = Not String.IsNullOrEmpty(UsernameTextBox.Text) AndAlso Not String.IsNullOrEmpty(PasswordTextBox.Text)
    Else
      isValidCredentials = Not String.IsNullOrEmpty(UsernameTextBox.Text)
    End If

    If Not String.IsNullOrEmpty(ServerTextBox.Text) AndAlso isValidCredentials _
        AndAlso DbComboBox.SelectedItem IsNot Nothing AndAlso cbSistemas.SelectedItem IsNot Nothing Then


      Dim sBase As String = DbComboBox.SelectedItem.ToString
      ' This local shadows the field of the same name, which is why the saved value is reached
      ' below as Me.sistema.
      Dim sistema As String = cbSistemas.SelectedItem.ToString

      ' A fresh GUID is generated on every attempt and sent inside the custom login data.
      Dim guidMachineFootprint As System.Guid = Guid.NewGuid()
      Dim customData As String = Global.Eticadata.LoginData.GetCustomData(sBase, sistema, guidMachineFootprint.ToString, Not ChkIntegrado.Checked, False, myLanguage)
      Dim myClient = GetAuthServiceClient(ServerTextBox.Text)


      ' The scope makes myClient's channel the current operation context for the Login call.
      Using (New OperationContextScope(myClient.InnerChannel))

        Dim loginResult = myClient.Login(UsernameTextBox.Text, PasswordTextBox.Text, False, customData)
        Dim myEmpresas As OpenEmpresa.Empresa()

        If (Not loginResult.RootResults Is Nothing) Then

          If loginResult.RootResults(0).loginResult = 0 Then      'login ok

            Dim helperClient = GetServiceClient(ServerTextBox.Text)
            ' Connection info for the chosen database; GetLoginAndPassWord turns it into the SQL
            ' login and password.
            mySqlLoginInfo = helperClient.GetSystemInfo(sBase)
            helperClient.Close()


            MyRibbon.ConnectOrganization = GetAuthServiceOpenEmpresa(ServerTextBox.Text)

            ' Saved company and year are used only when the same database and system as last time
            ' are chosen, and each one only if it is non-empty. Otherwise the server's defaults
            ' from the login result apply.
            If sBase = dbName AndAlso sistema = Me.sistema Then
              MyRibbon.defaultEmpresa = If(String.IsNullOrEmpty(empresa), loginResult.RootResults(0).defaultEmpresa, empresa)
              MyRibbon.defaultExercicio = If(String.IsNullOrEmpty(exercicio), loginResult.RootResults(0).defaultExercicio, exercicio)
            Else
              MyRibbon.defaultEmpresa = loginResult.RootResults(0).defaultEmpresa
              MyRibbon.defaultExercicio = loginResult.RootResults(0).defaultExercicio
            End If

            myEmpresas = GetAuthServiceOpenEmpresa(ServerTextBox.Text).GetEmpresas().RootResults
            MyRibbon.lstEmpresas = myEmpresas.Select(Function(f) f.Codigo).ToList

            Try
              ' This depends on MyRibbon.defaultEmpresa having been set above; any failure leaves
              ' lstExercicios unchanged.
              MyRibbon.lstExercicios = GetAuthServiceOpenEmpresa(ServerTextBox.Text).GetCodigosExercicios(MyRibbon.defaultEmpresa)
            Catch ex As Exception
              'workaround para a nao utilizacao do sistema financeiro (gestao), com exercicios opcional
            End Try



            MyRibbon.urlServidor = ServerTextBox.Text
            MyRibbon.ReloadConfig()

            result = True

          Else
            result = False
          End If
        Else
          result = False
        End If

      End Using
      myClient.Close()
    Else
      result = False
    End If

    ValidateInfo = result

  End Function

  ''' <summary>
  ''' Full login sequence: server authentication (ValidateInfo), decoding of the SQL credentials,
  ''' application initialisation, translation, user login, opening the default company and year, and
  ''' licence checks. Settings are saved and the dialog closes with OK only if result is still True
  ''' at the end. Any exception is shown as a message and the form stays open.
  ''' </summary>
  Private Sub OK_Click(sender As Object, e As EventArgs) Handles Ok.Click
    Dim result As Boolean
    Dim tmpLogin As String = String.Empty
    Dim tmpPwdd As String = String.Empty


    Try
      If ValidateInfo() Then

        GetLoginAndPassWord(tmpLogin, tmpPwdd)

        ' When initialisation fails, result keeps its default False, so only the connection
        ' message is shown and nothing further runs.
        If MyRibbon.myEtiApp.InitializeEtiApp(myAppName, DbComboBox.SelectedItem.ToString, cbSistemas.SelectedItem.ToString, tmpLogin, tmpPwdd, myDirectoriaReports, String.Empty, String.Empty, String.Empty, String.Empty, False, String.Empty, "") Then
          Dim login As EtiAplicacao.LoginResult
          MyRibbon.TranslationBuild(MyRibbon.culture.Code)

          If ChkIntegrado.Checked Then
            ' Integrated login uses the current Windows identity, so the password box is ignored.
            login = MyRibbon.myEtiApp.LoginDomain()
          Else
            login = MyRibbon.myEtiApp.Login(UsernameTextBox.Text, PasswordTextBox.Text)
          End If

          ' Any login result other than the three listed leaves result False, so the dialog stays
          ' open without a message.
          Select Case login
            Case EtiAplicacao.LoginResult.PasswordIncorrect    ' Wrong password
              MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETReq_Password_Invalid), Me.Text)
              Me.ActiveControl = PasswordTextBox
              PasswordTextBox.SelectAll()
              result = False
            Case EtiAplicacao.LoginResult.LoginNotFound    ' User not found
              MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETlib_UserNotFound), Me.Text)
              Me.ActiveControl = UsernameTextBox
              UsernameTextBox.SelectAll()
              result = False
            Case EtiAplicacao.LoginResult.OK      ' Login OK
              result = True
          End Select
        Else
          MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETReq_ConnectionProblemBDServer), My.Application.Info.ProductName)
        End If
        ' Failure to open the default company or year is reported, but the Finally block forces
        ' result back to True, so login still proceeds to the licence checks.
        If result Then
          Try
            MyRibbon.myEtiApp.OpenEmpresa(MyRibbon.defaultEmpresa)
            MyRibbon.myEtiApp.OpenExercicio(MyRibbon.defaultExercicio)
          Catch ex As Exception
            MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETErro_BDGestaoNaoDefinida) & ex.Message, Me.Text)
          Finally
            'a aplicacao deve correr, mesmo sem ter sido possivel seleccionar a empresa e exercicios default
            result = True
          End Try
        End If

        If result Then
          ' The order of the branches matters: a demonstration licence is checked only against the
          ' record limit and skips the module check below. Only a non-demonstration licence must
          ' include the RiaServer module.
          If MyRibbon.myEtiApp.ActiveLicenca.IsNew OrElse MyRibbon.myEtiApp.ActiveLicenca.blnErrLicenca Then
            MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETReq_NConseguratPedirLicenca), Me.Text)
            result = False
          ElseIf MyRibbon.myEtiApp.ActiveLicenca.IsDemonstrativa Then
            Dim msg As String = MyRibbon.myEtiApp.ActiveLicenca.GetMensagem
            Dim oMovCte As New MovCte(MyRibbon.myEtiApp)
            Dim oEmpresaNETBDAdmin As EtiConnNetBD = MyRibbon.myEtiApp.ActiveEmpresa.GetConnectionBD()
            ' A True result means the record limit for the counted document type has been reached,
            ' which blocks login. The admin connection is closed right after the check either way.
            Dim bRes As Boolean = MyRibbon.myEtiApp.ActiveEmpresa.LimiteRegistosNet(oEmpresaNETBDAdmin, oMovCte, modGeral.TpDocLimite.FactBase)
            oEmpresaNETBDAdmin.Connection.Close()
            If bRes Then
              MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ParaTesteSemAdSolo10Clie), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
              result = False
            Else
              If Not String.IsNullOrEmpty(msg) Then
                Dim avisoLicencaPart As New AvisoLicenca
                avisoLicencaPart.Initialize(msg)
                avisoLicencaPart.ShowDialog()
              End If
            End If
          ElseIf Not MyRibbon.myEtiApp.ActiveLicenca.TemModulo(EtiEnums.etiModulos.RiaServer) Then
            MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETPro_SemLicencaParaEstaApp) & vbCrLf & MyRibbon.myEtiApp.ActiveLicenca.strLastMsgErr(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            result = False
          End If
        End If
        If result Then
          WriteSettings()
          DialogResult = Windows.Forms.DialogResult.OK
          Me.Close()
        End If
      Else
        MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETi0276), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    Catch ex As Exception
      ' The server-unavailable condition arrives as an exception whose message is this exact code
      ' text; it is mapped to the localised connection message.
      If ex.Message = "ETIERRO_SERVIDOR_INDISPONIVEL" Then
        MessageBox.Show(MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.ETReq_ConnectionProblemBDServer), My.Application.Info.ProductName)
      Else
        MessageBox.Show(ex.Message, My.Application.Info.ProductName)
      End If
    End Try
  End Sub

  Private Sub Cancel_Click(sender As Object, e As EventArgs)
    DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Enter moves focus forward and Escape moves it back through the tab order; F1 is deliberately a
  ''' no-op.
  ''' </summary>
  Private Sub LoginForm_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Windows.Forms.Keys.F1 Then
    ElseIf (e.KeyCode = Windows.Forms.Keys.Return OrElse e.KeyCode = Windows.Forms.Keys.Enter) Then
      Me.GetNextControl(Me.ActiveControl, True).Focus()
    ElseIf e.KeyCode = Windows.Forms.Keys.Escape Then
      Me.GetNextControl(Me.ActiveControl, False).Focus()
    End If
  End Sub

  ''' <summary>
  ''' Languages load only when the saved server URL answers; otherwise ServerTextBox_Validated loads
  ''' them later.
  ''' </summary>
  Private Sub LoginForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
    Ok.BackColor = Color.Transparent

    ReadSettings()

    If ValidateUrl(ServerTextBox.Text) Then
      LoadLanguages()
    End If
  End Sub

  ''' <summary>
  ''' The raw text is split on "§" into entries and each entry on "," into key and display name. For
  ''' example, "k1,v1§k2,v2§" yields two pairs; the empty tail after the last "§" is dropped by the
  ''' Where filter. The key becomes the combo's value and the name its display text.
  ''' </summary>
  Private Sub LoadLanguages()
    Dim langs As String() = Split(GetLangs(ServerTextBox.Text), "§")
    idiomas = langs.Where(Function(i) Not String.IsNullOrEmpty(i.Trim)).
             Select(Function(i) New KeyValuePair(Of String, String)(Split(i, ",")(0), Split(i, ",")(1))).ToList
    cbIdioma.DataSource = idiomas
    cbIdioma.DisplayMember = "value"
    cbIdioma.ValueMember = "key"
  End Sub

  ''' <summary>
  ''' Sets the ribbon culture from the selected key and derives myLanguage from it. myLanguage is
  ''' later sent in ValidateInfo's custom login data. A key whose two-letter language is not PT, ES,
  ''' EN or FR makes Enum.Parse throw. PT also serves as the fallback branch for label texts.
  ''' </summary>
  Private Sub TranslateMe(ByVal idiomaAux As String)

    MyRibbon.culture = New CultureInfoEti(idiomaAux)
    Dim idiomaSel As Idioma = DirectCast([Enum].Parse(GetType(Idioma), MyRibbon.culture.TwoLetterISOLanguageName.ToUpper()), Idioma)
    myLanguage = idiomaSel.ToString
    MyRibbon.TranslateLabels(idiomaSel.ToString)

    If idiomaSel = Idioma.ES Then
      ServerLabel.Text = "DIRECCIÓN DEL SERVICIO"
      SqlServerLabel.Text = "NOMBRE DEL SQL SERVER"
      DbLabel.Text = "BASE DE DATOS DEL SISTEMA"
      IdiomaLabel.Text = "IDIOMA PREDETERMINADO"
      ChkIntegrado.Text = "Usuario de Windows"

    ElseIf idiomaSel = Idioma.EN Then
      ServerLabel.Text = "SERVICE ADDRESS"
      SqlServerLabel.Text = "SQL SERVER NAME"
      IdiomaLabel.Text = "DEFAULT LANGUAGE"
      DbLabel.Text = "SYSTEM DATABASE"
      ChkIntegrado.Text = "Integrated Login"

    ElseIf idiomaSel = Idioma.FR Then
      ServerLabel.Text = "ADRESSE DU SERVICE"
      SqlServerLabel.Text = "NOM DU SERVEUR SQL"
      DbLabel.Text = "BASE DE DONNÉES DU SYSTÈME"
      IdiomaLabel.Text = "LANGUE PAR DÉFAUT"
      ChkIntegrado.Text = "Utilisateur Windows"

    Else
      ServerLabel.Text = "ENDEREÇO DO SERVIÇO"
      SqlServerLabel.Text = "NOME DO SERVIDOR SQL"
      DbLabel.Text = "BASE DE DADOS DE SISTEMA"
      ChkIntegrado.Text = "Utilizador Windows"
      IdiomaLabel.Text = "IDIOMA POR DEFEITO"

    End If

  End Sub

  Private Sub Config_Click(sender As Object, e As EventArgs)
    If currentState = FormState.Expanded Then
      SetFormState(FormState.Shrinked)
    Else
      SetFormState(FormState.Expanded)
    End If
  End Sub

  ''' <summary>
  ''' The trailing "/" matters: Path.Combine treats "/" as a separator and adds none of its own, and
  ''' GetLangs appends its path directly. Without it both would build wrong service URLs.
  ''' </summary>
  Private Sub ServerTextBox_Validated(sender As Object, e As EventArgs) Handles ServerTextBox.Validated
    If Not ServerTextBox.Text.EndsWith("/") Then
      ServerTextBox.Text += "/"
    End If
    If ValidateUrl(ServerTextBox.Text) Then
      Dim helperClient = GetServiceClient(ServerTextBox.Text)
      Dim mylist = helperClient.GetServers()
      helperClient.Close()
      DbComboBox.DataSource = mylist
      dbName = DbComboBox.SelectedText

      If cbIdioma.Items.Count = 0 Then
        ' Languages are fetched only once, the first time a working server is entered.
        LoadLanguages()
      End If
    End If
  End Sub

  Private Sub Ok_MouseEnter(sender As Object, e As EventArgs) Handles Ok.MouseEnter
    Dim pb As Button = sender
    pb.BackgroundImage = My.Resources.EntrarBrilhante
    pb.BringToFront()
  End Sub

  Private Sub Ok_MouseLeave(sender As Object, e As EventArgs) Handles Ok.MouseLeave
    Dim pb As Button = sender
    pb.BackgroundImage = My.Resources.Entrar
    pb.BringToFront()
  End Sub


  ''' <summary>
  ''' Reloads the system list for the chosen database and reselects the saved system by its
  ''' lower-case text. IndexOf returns -1 when it is absent, which clears the selection. Me.sistema
  ''' is then refreshed from whatever ends up selected, and errors are shown instead of thrown.
  ''' </summary>
  Private Sub DbComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DbComboBox.SelectedIndexChanged
    Try
      If DbComboBox.SelectedItem <> Nothing Then
        Dim helperClient = GetServiceClient(ServerTextBox.Text)
        Dim mylist = helperClient.GetSistemas(DbComboBox.SelectedItem.ToString())
        helperClient.Close()
        cbSistemas.DataSource = mylist
      End If
      If Not String.IsNullOrEmpty(Me.sistema) Then
        cbSistemas.SelectedIndex = cbSistemas.Items.IndexOf(Me.sistema.ToLower)
      End If
      If cbSistemas.SelectedIndex <> -1 Then
        Me.sistema = cbSistemas.SelectedValue.ToString
      End If
    Catch ex As Exception
      MessageBox.Show(ex.Message, Me.Text)
    End Try

  End Sub

  Private Sub ChkIntegrado_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIntegrado.CheckedChanged
    If ChkIntegrado.Checked Then
      PasswordLabel.Visible = False
      PasswordTextBox.Visible = False
      UsernameTextBox.ReadOnly = True
      UsernameTextBox.Text = Environment.UserDomainName & "\" & Environment.UserName
    Else
      PasswordLabel.Visible = True
      PasswordTextBox.Visible = True
      UsernameTextBox.ReadOnly = False
      UsernameTextBox.Text = GetConfigUser()
    End If
  End Sub

  Private Sub panel2_Click(sender As Object, e As EventArgs) Handles panel2.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub panel2_MouseEnter(sender As Object, e As EventArgs) Handles panel2.MouseEnter
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.FecharBrilhante
    pb.BringToFront()
  End Sub

  Private Sub panel2_MouseLeave(sender As Object, e As EventArgs) Handles panel2.MouseLeave
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.Fechar
    pb.BringToFront()
  End Sub

  Private Sub panelButColapsed_Click(sender As Object, e As EventArgs) Handles panelButColapsed.Click
    If currentState = FormState.Expanded Then
      SetFormState(FormState.Shrinked)
    Else
      SetFormState(FormState.Expanded)
    End If
  End Sub

  Private Sub panelButColapsed_MouseEnter(sender As Object, e As EventArgs) Handles panelButColapsed.MouseEnter
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.ExpandirBrilhante
    pb.BringToFront()
  End Sub

  Private Sub panelButColapsed_MouseLeave(sender As Object, e As EventArgs) Handles panelButColapsed.MouseLeave
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.Expandir
    pb.BringToFront()
  End Sub

  Private Sub panelButExpanded_Click(sender As Object, e As EventArgs) Handles panelButExpanded.Click
    If currentState = FormState.Expanded Then
      SetFormState(FormState.Shrinked)
    Else
      SetFormState(FormState.Expanded)
    End If
  End Sub

  Private Sub panelButExpanded_MouseEnter(sender As Object, e As EventArgs) Handles panelButExpanded.MouseEnter
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.ColapsarBrilhante
    pb.BringToFront()
  End Sub

  Private Sub panelButExpanded_MouseLeave(sender As Object, e As EventArgs) Handles panelButExpanded.MouseLeave
    Dim pb As Panel = sender
    pb.BackgroundImage = My.Resources.Colapsar
    pb.BringToFront()
  End Sub

  ''' <summary>
  ''' Each of the three client factories builds the endpoint from the base URL and picks a named
  ''' binding configuration by scheme: names starting with "Https" for https URLs,
  ''' "BasicHttpBinding" otherwise. Those names must exist in the application's service
  ''' configuration.
  ''' </summary>
  Private Function GetAuthServiceClient(ByVal baseUrl As String) As Authentication.AuthenticationServicesoapClient
    Dim endPoint As String = Path.Combine(baseUrl, "Services/Eticadata-RiaServices-AuthenticationService.svc/soap")
    If Not endPoint.ToLower.StartsWith("https") Then
      GetAuthServiceClient = New Authentication.AuthenticationServicesoapClient("BasicHttpBinding_AuthenticationServicesoap", New EndpointAddress(endPoint))
    Else
      GetAuthServiceClient = New Authentication.AuthenticationServicesoapClient("HttpsBinding_AuthenticationServicesoap", New EndpointAddress(endPoint))
    End If

  End Function

  Private Function GetServiceClient(ByVal baseUrl As String) As AuthenticationHelper.AuthenticationHelperServicesoapClient
    Dim endPoint As String = Path.Combine(baseUrl, "Services/Eticadata-RiaServices-Startup-Services-AuthenticationHelperService.svc/soap")
    If Not endPoint.ToLower.StartsWith("https") Then
      GetServiceClient = New AuthenticationHelper.AuthenticationHelperServicesoapClient("BasicHttpBinding_AuthenticationHelperServicesoap", New EndpointAddress(endPoint))
    Else
      GetServiceClient = New AuthenticationHelper.AuthenticationHelperServicesoapClient("HttpsBinding_AuthenticationHelperServicesoap", New EndpointAddress(endPoint))
    End If
  End Function

  Private Function GetAuthServiceOpenEmpresa(ByVal baseUrl As String) As OpenEmpresa.OpenEmpresaServicesoapClient
    Dim endPoint As String = Path.Combine(baseUrl, "Services/Eticadata-RiaServices-Startup-Services-OpenEmpresaService.svc/soap")
    If Not endPoint.ToLower.StartsWith("https") Then
      GetAuthServiceOpenEmpresa = New OpenEmpresa.OpenEmpresaServicesoapClient("BasicHttpBinding_OpenEmpresaServicesoap", New EndpointAddress(endPoint))
    Else
      GetAuthServiceOpenEmpresa = New OpenEmpresa.OpenEmpresaServicesoapClient("HttpsBinding_OpenEmpresaServicesoap", New EndpointAddress(endPoint))
    End If
  End Function

  ''' <summary>
  ''' Considers a URL valid only if a request to it completes; any exception, including an HTTP
  ''' error status raised by WebRequest, yields False. This is a blocking network call, made on load
  ''' and on every server validation.
  ''' </summary>
  Private Function ValidateUrl(ByVal url As String) As Boolean
    If String.IsNullOrEmpty(url) Then
      Return False
    Else
      Try
        System.Net.WebRequest.Create(url).GetResponse().Close()
      Catch ex As Exception
        Return False
      End Try
      Return True
    End If
  End Function

  Private Sub UsernameTextBox_Validated(sender As Object, e As EventArgs) Handles UsernameTextBox.Validated
  End Sub

  Private Sub PasswordTextBox_Validated(sender As Object, e As EventArgs) Handles PasswordTextBox.Validated
  End Sub

  ''' <summary>
  ''' Turns mySqlLoginInfo into the SQL login and password. A value starting with "#" is stripped of
  ''' its outer characters, decrypted and split at the first "|"; any other value is split as plain
  ''' "login|password". An empty value gives two empty strings, and an encrypted value without a
  ''' user before "|" leaves both ByRef arguments unchanged.
  ''' </summary>
  Private Sub GetLoginAndPassWord(ByRef sqlLogin As String, ByRef sqlPwd As String)
    Dim tmpinfo As String = mySqlLoginInfo
    If Not String.IsNullOrEmpty(tmpinfo) Then
      If tmpinfo.StartsWith("#") Then

        If tmpinfo.Length - 2 > 0 Then
          tmpinfo = Mid(tmpinfo, 2, tmpinfo.Length - 2)
          tmpinfo = Encriptacoes.Decrypt(tmpinfo)
          If InStr(tmpinfo, "|") - 1 > 0 Then
            sqlLogin = tmpinfo.Substring(0, InStr(tmpinfo, "|") - 1)
            ' The password is everything after the login and its "|", so "sa|p|w" gives login "sa"
            ' and password "p|w".
            sqlPwd = tmpinfo.Substring(sqlLogin.Length + 1)

          End If
        End If

      Else
        sqlLogin = tmpinfo.Substring(0, InStr(tmpinfo, "|") - 1)
        sqlPwd = tmpinfo.Substring(sqlLogin.Length + 1)
      End If
    Else
      sqlLogin = String.Empty
      sqlPwd = String.Empty
    End If
  End Sub

  ''' <summary>
  ''' The four fields below hold the saved selections read by ReadSettings; ValidateInfo and
  ''' DbComboBox_SelectedIndexChanged compare against them.
  ''' </summary>
  Private myOriginalStrings As New Dictionary(Of Control, String)
  Public myLanguage As String
  Private strSeccao As String
  Private mySqlLoginInfo As String
  Private empresa As String = String.Empty
  Private exercicio As String = String.Empty
  Private sistema As String = String.Empty
  Private dbName As String = String.Empty
  ''' <summary>
  ''' Same list that LoadLanguages binds to cbIdioma; the selection handler looks keys up in it.
  ''' </summary>
  Private idiomas As List(Of KeyValuePair(Of String, String))
  ''' <summary>
  ''' Resolves the selected pair back through idiomas by key and retranslates the form with that
  ''' key.
  ''' </summary>
  Private Sub cbIdioma_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbIdioma.SelectedIndexChanged
    If cbIdioma.SelectedItem IsNot Nothing Then
      Dim KVP = idiomas.Where(Function(f) f.Key = (DirectCast(cbIdioma.SelectedItem, KeyValuePair(Of String, String))).Key).FirstOrDefault()

      TranslateMe(KVP.Key)
    End If
  End Sub

  ''' <summary>
  ''' Calls the server's language endpoint with the current Windows credentials. Only the first line
  ''' of the response is read, with all double quotes removed, so the list must come back on one
  ''' line.
  ''' </summary>
  Private Function GetLangs(ByVal mURL As String) As String
    Dim httpReq As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(mURL & "api/Shell/GetLangs"), System.Net.HttpWebRequest)
    httpReq.UseDefaultCredentials = True
    Dim httpResp As System.Net.HttpWebResponse = CType(httpReq.GetResponse(), System.Net.HttpWebResponse)
    Dim httpStreamReader As New System.IO.StreamReader(httpResp.GetResponseStream())

    Dim siteText As String = httpStreamReader.ReadLine()
    siteText = siteText.Replace("""", "")

    httpResp.Close()
    httpStreamReader.Close()
    httpStreamReader.Dispose()
    Return siteText
  End Function


End Class
End Namespace
