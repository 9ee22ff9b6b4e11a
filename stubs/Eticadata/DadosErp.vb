' Stand-in: reads the ERP data files, one <sistema>.xml per system database, from the folder named
' by ERP_DATA (default: stubs/data of the checkout, found upwards from the running program).
Namespace Eticadata.ERP

  Public Module DadosErp

    Public Function Pasta() As String
      Dim pastaDados As String = Environment.GetEnvironmentVariable("ERP_DATA")
      If Not String.IsNullOrEmpty(pastaDados) Then Return pastaDados
      Dim dir As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
      While dir IsNot Nothing
        Dim candidata As String = Path.Combine(dir.FullName, "stubs", "data")
        If Directory.Exists(candidata) Then Return candidata
        dir = dir.Parent
      End While
      Return "."
    End Function

    Public Function CarregaSistema(sistema As String) As XElement
      Dim ficheiro As String = Path.Combine(Pasta(), sistema & ".xml")
      If String.IsNullOrEmpty(sistema) OrElse Not File.Exists(ficheiro) Then Return Nothing
      Return XElement.Load(ficheiro)
    End Function

    Public Function Empresa(sistema As XElement, codigo As String) As XElement
      If sistema Is Nothing Then Return Nothing
      Return sistema.Elements("empresa").FirstOrDefault(Function(e) e.@codigo = codigo)
    End Function

    Public Function Autentica(sistema As XElement, login As String, password As String, verificaPassword As Boolean) As EtiAplicacao.LoginResult
      Dim utilizador As XElement = If(sistema Is Nothing, Nothing, sistema.Elements("utilizador").FirstOrDefault(Function(u) u.@login = login))
      If utilizador Is Nothing Then Return EtiAplicacao.LoginResult.LoginNotFound
      If verificaPassword AndAlso utilizador.@password <> password Then Return EtiAplicacao.LoginResult.PasswordIncorrect
      If utilizador.@bloqueado = "true" Then Return EtiAplicacao.LoginResult.UserGroupBlocked
      Return EtiAplicacao.LoginResult.OK
    End Function

  End Module

End Namespace
