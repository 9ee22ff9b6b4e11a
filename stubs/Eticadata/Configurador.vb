' Stand-in for the ERP's formula evaluator (the configurador): every answer is computed from the
' data files (DadosErp) of the application it is bound to and from the call's arguments.
Imports System.Globalization
Imports Eticadata.ERP

Namespace Eticadata.Controls
  Public Class Movimentos
    Public ReadOnly Property Configurador As Global.Eticadata.Generics.configurador

    Friend Sub New(app As EtiAplicacao)
      Configurador = New Global.Eticadata.Generics.configurador(app)
    End Sub
  End Class
End Namespace

Namespace Eticadata.BaseCode
  Public Class Saldos
    Public Enum TipoSaldos
      Normal
      Desv
    End Enum
  End Class
End Namespace

Namespace Eticadata.Generics

  Public Class configurador

    Public Enum TabelaAcesso
      Pla
      Cc
    End Enum

    Private ReadOnly myApp As EtiAplicacao

    Friend Sub New(app As EtiAplicacao)
      myApp = app
    End Sub

#Region "Dados"
    Private Shared Function Txt(valor As Object) As String
      Return If(valor Is Nothing, "", valor.ToString())
    End Function

    Private Shared Function Num(valor As String) As Double
      Return If(String.IsNullOrEmpty(valor), 0, Double.Parse(valor, CultureInfo.InvariantCulture))
    End Function

    Private Shared Function Lista(valor As String) As String()
      Return Txt(valor).Split(";"c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToArray()
    End Function

    ''' <summary>An empty list lets every value through.</summary>
    Private Shared Function NaLista(lista As String(), valor As String) As Boolean
      Return lista.Length = 0 OrElse lista.Contains(valor)
    End Function

    Private Function Emp(empresa As String, Optional sistema As String = "") As XElement
      Dim sis As XElement = If(String.IsNullOrEmpty(sistema), myApp.Sistema, DadosErp.CarregaSistema(sistema))
      Dim xml As XElement = If(String.IsNullOrEmpty(empresa), myApp.ActiveEmpresa.Xml, DadosErp.Empresa(sis, empresa))
      If xml Is Nothing Then Throw New Exception("Empresa '" & empresa & "' não existe.")
      Return xml
    End Function

    Private Function Exe(emp As XElement, exercicio As String) As XElement
      Dim codigo As String = If(String.IsNullOrEmpty(exercicio), myApp.ActiveExercicio.Codigo, exercicio)
      Dim xml As XElement = emp.Elements("exercicio").FirstOrDefault(Function(e) e.@codigo = codigo)
      If xml Is Nothing Then Throw New Exception("Exercício '" & codigo & "' não existe.")
      Return xml
    End Function

    Private Shared Function Movs(exe As XElement, cnt As String, mes1 As Integer, mes2 As Integer) As IEnumerable(Of XElement)
      Return exe.Elements("movimento").Where(Function(m) m.@conta.StartsWith(cnt) AndAlso CInt(m.@mes) >= mes1 AndAlso CInt(m.@mes) <= mes2)
    End Function

    Private Shared Function DebitoMenosCredito(movs As IEnumerable(Of XElement)) As Double
      Return movs.Sum(Function(m) Num(m.@debito) - Num(m.@credito))
    End Function

    Private Shared Function CodigoDepois(emp As XElement, exercicio As String, amplitude As Integer) As String
      Dim codigos As List(Of String) = emp.Elements("exercicio").Select(Function(e) e.@codigo).ToList()
      Dim i As Integer = codigos.IndexOf(exercicio)
      If i < 0 OrElse i + amplitude < 0 OrElse i + amplitude >= codigos.Count Then Return ""
      Return codigos(i + amplitude)
    End Function

    Private Shared Function Configuracao(xml As XElement, campo As String) As Object
      Return Txt(xml.Elements("configuracao").FirstOrDefault(Function(c) c.@campo = campo)?.@valor)
    End Function
#End Region

#Region "Plano, centros de custo e fluxos de caixa"
    Public Function EvaluateFuncoesPlano(nome As String, tabela As String, ParamArray args As Object()) As Object
      Return Avalia(nome, tabela, args)
    End Function

    Public Function EvaluateFuncoesCcFc(nome As String, tabela As String, ParamArray args As Object()) As Object
      Return Avalia(nome, tabela, args)
    End Function

    ''' <summary>
    ''' nome is operation + [Cc|Fc] + [A]; tabela "0" is the plan, "1" cost centres, "2" cash flows
    ''' (args(0) is then the centre or flow code).
    ''' </summary>
    Private Function Avalia(nome As String, tabela As String, args As Object()) As Object
      Dim extendida As Boolean = nome.EndsWith("A")
      If extendida Then nome = nome.Substring(0, nome.Length - 1)
      Dim i As Integer = If(tabela = "0", 0, 1)
      If i = 1 Then nome = nome.Substring(0, nome.Length - 2)
      Dim cnt As String = Txt(args(i)), mes1 As Integer = CInt(args(i + 1)), mes2 As Integer = CInt(args(i + 2))
      Dim emp As XElement = Me.Emp(If(extendida, Txt(args(i + 5)), ""))
      If nome = "Sld2" Then mes1 = 1
      Dim lista As List(Of XElement) = Movs(Exe(emp, Txt(args(i + 4))), cnt, mes1, mes2).ToList()
      If i = 1 Then lista = lista.Where(Function(m) Txt(m.Attribute(If(tabela = "1", "cc", "fc"))?.Value) = Txt(args(0))).ToList()
      If nome = "CF" Then lista = lista.Where(Function(m) m.@fixo = "true").ToList()

      Dim d As Double = lista.Sum(Function(m) Num(m.@debito)), c As Double = lista.Sum(Function(m) Num(m.@credito))
      Dim valor As Double
      Select Case nome
        Case "Cre" : valor = c
        Case "Deb", "CF" : valor = d
        Case "Sld", "Sld2", "SSld" : valor = d - c
        Case "SldCre" : valor = Math.Max(c - d, 0)
        Case "SldDeb" : valor = Math.Max(d - c, 0)
        Case "SldsCre" : valor = lista.GroupBy(Function(m) m.@conta).Sum(Function(g) Math.Max(-DebitoMenosCredito(g), 0))
        Case "SldsDeb" : valor = lista.GroupBy(Function(m) m.@conta).Sum(Function(g) Math.Max(DebitoMenosCredito(g), 0))
        Case Else : Throw New Exception("Fórmula '" & nome & "' desconhecida.")
      End Select

      Dim moeda As String = If(extendida, Txt(args(i + 7)), "")
      If moeda <> "" AndAlso moeda <> emp.@moeda Then valor /= Cambio(emp, moeda)
      If nome = "SSld" Then Return Math.Abs(valor).ToString("0.00", CultureInfo.InvariantCulture) & If(valor >= 0, " D", " C")
      Return valor
    End Function

    Public Function EvaluateFuncoesDescricao(campo As String, tabela As String, args As Object(), flag1 As Boolean, flag2 As Boolean) As Object
      Dim emp As XElement = Me.Emp(If(flag2, Txt(args(3)), ""))
      Dim origem As XElement = If(tabela = "0", Exe(emp, Txt(args(2))), emp)
      Dim elemento As String = If(tabela = "0", "conta", If(tabela = "1", "centro", "fluxo"))
      Dim xml As XElement = origem.Elements(elemento).FirstOrDefault(Function(e) e.@codigo = Txt(args(0)))
      If xml Is Nothing Then Return ""
      Return If(If(campo = "Descricao", Nothing, xml.Attribute(campo)?.Value), xml.@descricao)
    End Function

    Public Function EvaluateTaxonomies(taxonomias As String) As Object
      Dim exe As XElement = Me.Exe(Emp(""), "")
      Dim contas As String() = exe.Elements("conta").Where(Function(c) Lista(taxonomias).Contains(c.@taxonomia)).Select(Function(c) c.@codigo).ToArray()
      Return DebitoMenosCredito(exe.Elements("movimento").Where(Function(m) contas.Any(Function(c) m.@conta.StartsWith(c))))
    End Function
#End Region

#Region "Orçamentos"
    Public Function CFGet_Orcam_Formulas(cnt As String, mes1 As Short, mes2 As Short, tipo As Short, tabela As Short, exercicio As String) As Double
      Return Orcamento(exercicio, mes1, mes2, Function(o) o.@conta.StartsWith(cnt))
    End Function

    Public Function CFGet_Orcam(cc As String, mes1 As Short, mes2 As Short, tipo As Short, tabela As Short, exercicio As String) As Double
      Return Orcamento(exercicio, mes1, mes2, Function(o) o.@cc = cc)
    End Function

    ''' <summary>A code of one of the active company's centres is a centre (by cc); any other an account.</summary>
    Public Function CFGet_Desvios(codigo As String, mes As Short, tipo As Short, tipoSaldo As Short, exercicio As String) As Double
      If Emp("").Elements("centro").Any(Function(c) c.@codigo = codigo) Then
        Return DebitoMenosCredito(Movs(Exe(Emp(""), exercicio), "", mes, mes).Where(Function(m) m.@cc = codigo)) - Orcamento(exercicio, mes, mes, Function(o) o.@cc = codigo)
      End If
      Return DebitoMenosCredito(Movs(Exe(Emp(""), exercicio), codigo, mes, mes)) - Orcamento(exercicio, mes, mes, Function(o) o.@conta.StartsWith(codigo))
    End Function

    Private Function Orcamento(exercicio As String, mes1 As Integer, mes2 As Integer, filtro As Func(Of XElement, Boolean)) As Double
      Return Exe(Emp(""), exercicio).Elements("orcamento").Where(Function(o) CInt(o.@mes) >= mes1 AndAlso CInt(o.@mes) <= mes2 AndAlso filtro(o)).Sum(Function(o) Num(o.@valor))
    End Function
#End Region

#Region "Empresa e exercício"
    Public Function EvaluateFuncoesEmpresa(args As Object()) As Object
      Dim emp As XElement = If(args.Length > 2, Me.Emp(Txt(args(2)), Txt(args(1))), Me.Emp(""))
      Return Txt(emp.Attribute(Txt(args(0)))?.Value)
    End Function

    Public Function EvaluateFunctionsConfigurationCompany(campo As String, Optional sistema As String = "", Optional empresa As String = "") As Object
      Return Configuracao(Emp(empresa, sistema), campo)
    End Function

    Public Function EvaluateFunctionsConfigurationCompanyFiscalPeriod(campo As String, tipo As Integer, exercicio As String, Optional sistema As String = "", Optional empresa As String = "") As Object
      Return Configuracao(Exe(Emp(empresa, sistema), exercicio), campo)
    End Function

    Public Function CFGet_Exercicio(amplitude As Integer, exercicio As String) As String
      Return CodigoDepois(Emp(""), exercicio, amplitude)
    End Function

    Public Function EvaluateFuncoesCodigoExercico(args As Object()) As Object
      Return CodigoDepois(Emp(Txt(args(1))), myApp.ActiveExercicio.Codigo, CInt(args(0)))
    End Function

    Public Function CFGet_CambioActual(moeda As String) As Double
      Return Cambio(Emp(""), moeda)
    End Function

    Private Shared Function Cambio(emp As XElement, moeda As String) As Double
      If moeda = emp.@moeda Then Return 1
      Return Num(emp.Elements("cambio").FirstOrDefault(Function(c) c.@moeda = moeda)?.@valor)
    End Function

    Public Function ValidaParametros(empresa As String, exercicio As String, ByRef plano As String, tipo As Integer) As String
      Dim emp As XElement = If(String.IsNullOrEmpty(empresa), myApp.ActiveEmpresa.Xml, DadosErp.Empresa(myApp.Sistema, empresa))
      Dim codigo As String = If(String.IsNullOrEmpty(exercicio), myApp.ActiveExercicio.Codigo, exercicio)
      If emp Is Nothing OrElse Not emp.Elements("exercicio").Any(Function(e) e.@codigo = codigo) Then Return "-1"
      If String.IsNullOrEmpty(plano) Then plano = emp.@plano
      Return ""
    End Function
#End Region

#Region "Recursos humanos"
    Private Function Funcionarios(inativos As Boolean, departamentos As String, estabelecimentos As String, empresa As String) As IEnumerable(Of XElement)
      Return Emp(empresa).Elements("funcionario").Where(Function(f) (inativos OrElse f.@inativo <> "true") AndAlso
                                                                   NaLista(Lista(departamentos), f.@departamento) AndAlso
                                                                   NaLista(Lista(estabelecimentos), f.@estabelecimento))
    End Function

    Public Function EvaluateFunctionsCodeEmployees(inativos As Boolean, departamentos As String, estabelecimentos As String, tiposRendimento As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return Funcionarios(inativos, departamentos, estabelecimentos, empresa).Count()
    End Function

    Public Function EvaluateFunctionsEmployee(codFuncionario As Integer, campo As String, inativos As Boolean, departamentos As String, estabelecimentos As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Dim f As XElement = Funcionarios(inativos, departamentos, estabelecimentos, empresa).FirstOrDefault(Function(x) x.@codigo = codFuncionario.ToString())
      Return If(f Is Nothing, "", Txt(f.Attribute(campo)?.Value))
    End Function

    Public Function EvaluateFunctionsEmployees(campo As String, inativos As Boolean, departamentos As String, estabelecimentos As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Dim lista As List(Of XElement) = Funcionarios(inativos, departamentos, estabelecimentos, empresa).ToList()
      Dim resultado(lista.Count - 1, 0) As Object
      For i As Integer = 0 To lista.Count - 1
        resultado(i, 0) = Txt(lista(i).Attribute(campo)?.Value)
      Next
      Return resultado
    End Function

    ''' <summary>Sums one attribute of the year's abono or desconto lines of the matching employees.</summary>
    Private Function SomaRecibos(elemento As String, atributo As String, codFuncionario As Integer, inativos As Boolean, codigos As String,
                                 regimes As String, organismos As String, tiposRecibos As String, periodoInicial As String,
                                 periodoFinal As String, exercicio As String, empresa As String) As Double
      Dim emp As XElement = Me.Emp(empresa)
      Dim ativos As String() = Funcionarios(inativos, "", "", empresa).Select(Function(f) f.@codigo).ToArray()
      Dim pIni As Integer = If(String.IsNullOrEmpty(periodoInicial), Integer.MinValue, CInt(periodoInicial))
      Dim pFim As Integer = If(String.IsNullOrEmpty(periodoFinal), Integer.MaxValue, CInt(periodoFinal))
      Return Exe(emp, exercicio).Elements(elemento).Where(Function(r) (codFuncionario = 0 OrElse r.@funcionario = codFuncionario.ToString()) AndAlso
                                                             ativos.Contains(r.@funcionario) AndAlso NaLista(Lista(codigos), r.@codigo) AndAlso
                                                             NaLista(Lista(tiposRecibos), r.@tipo) AndAlso NaLista(Lista(regimes), r.@regime) AndAlso
                                                             NaLista(Lista(organismos), r.@organismo) AndAlso
                                                             CInt(r.@periodo) >= pIni AndAlso CInt(r.@periodo) <= pFim).Sum(Function(r) Num(r.Attribute(atributo)?.Value))
    End Function

    Public Function EvaluateFunctionsSubsidiesNetValue(codFuncionario As Integer, inativos As Boolean, codAbonos As String, tiposRecibos As String, periodoInicial As String, periodoFinal As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return SomaRecibos("abono", "liquido", codFuncionario, inativos, codAbonos, "", "", tiposRecibos, periodoInicial, periodoFinal, exercicio, empresa)
    End Function

    Public Function EvaluateFunctionsSubsidiesGross(codFuncionario As Integer, inativos As Boolean, codAbonos As String, tiposRecibos As String, periodoInicial As String, periodoFinal As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return SomaRecibos("abono", "iliquido", codFuncionario, inativos, codAbonos, "", "", tiposRecibos, periodoInicial, periodoFinal, exercicio, empresa)
    End Function

    Public Function EvaluateFunctionsDiscounts(codFuncionario As Integer, inativos As Boolean, codDescontos As String, regimes As String, organismos As String, tiposRecibos As String, periodoInicial As String, periodoFinal As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return SomaRecibos("desconto", "valor", codFuncionario, inativos, codDescontos, regimes, organismos, tiposRecibos, periodoInicial, periodoFinal, exercicio, empresa)
    End Function

    Public Function EvaluateFunctionsExpenses(codFuncionario As Integer, inativos As Boolean, codDescontos As String, regimes As String, organismos As String, tiposRecibos As String, periodoInicial As String, periodoFinal As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return SomaRecibos("desconto", "encargo", codFuncionario, inativos, codDescontos, regimes, organismos, tiposRecibos, periodoInicial, periodoFinal, exercicio, empresa)
    End Function
#End Region

#Region "Consultas"
    Public Function EvaluateFunctionsFromQuery(idConsulta As String, parametros As String, tipo As Integer, exercicio As String, Optional empresa As String = "") As Object
      Return Tabela(Linhas(idConsulta, empresa))
    End Function

    Public Function EvaluateFunctionsFromQueryInsert(idConsulta As String, parametros As String, tipo As Integer, exercicio As String, inserirLinhas As Boolean,
                                                     mostrarCabecalho As Boolean, linhaInicial As Integer, linhaFinal As Integer, Optional empresa As String = "") As Object
      Dim linhas As List(Of String) = Me.Linhas(idConsulta, empresa)
      Dim ultima As Integer = If(linhaFinal = 0, linhas.Count - 1, Math.Min(linhaFinal, linhas.Count - 1))
      Dim janela As New List(Of String)
      If mostrarCabecalho Then janela.Add(linhas(0))
      For i As Integer = Math.Max(linhaInicial, 1) To ultima
        janela.Add(linhas(i))
      Next
      Return Tabela(janela)
    End Function

    Private Function Linhas(idConsulta As String, empresa As String) As List(Of String)
      Dim consulta As XElement = Emp(empresa).Elements("consulta").FirstOrDefault(Function(c) c.@id = idConsulta)
      If consulta Is Nothing Then Throw New Exception("Consulta '" & idConsulta & "' não existe.")
      Return consulta.Elements("linha").Select(Function(l) l.Value).ToList()
    End Function

    Private Shared Function Tabela(linhas As List(Of String)) As Object
      Dim colunas As Integer = If(linhas.Count = 0, 0, linhas.Max(Function(l) l.Split(";"c).Length))
      Dim resultado(linhas.Count - 1, colunas - 1) As Object
      For i As Integer = 0 To linhas.Count - 1
        Dim valores As String() = linhas(i).Split(";"c)
        For j As Integer = 0 To colunas - 1
          resultado(i, j) = If(j < valores.Length, valores(j), "")
        Next
      Next
      Return resultado
    End Function
#End Region

  End Class

End Namespace
