/*
 * Calls each worksheet function directly as a static method and checks its result against the test
 * data, after a sign-in that the constructor repeats for every test. The tests are grouped by
 * area: chart of accounts, cost centres, cash flows, budgets and fixed costs, company, year and
 * general helpers, human resources, and saved queries. Most account figures below can be traced
 * from the entries listed in the class summary.
 */
using System;
using Xunit;
using Funcoes = GalroTia.Eticadata;

namespace Tests
{
    /// <summary>
    /// The worksheet functions as Excel calls them, after AutoOpen signed in to company E1, year
    /// 2024 of data/TESTE.xml. Account 62 in months 1..3: 6221 D100 (month 1), 6222 D50 C80
    /// (month 2), 6221 C30 (month 3).
    /// </summary>
    public class FunctionTests
    {
        public FunctionTests()
        {
            // Sign-in must return no entries, or the test fails here.
            Assert.Empty(Erp.AutoOpen());
        }

        [Fact]
        public void ChartOfAccounts()
        {
            // Credit 110 is C80 + C30 and debit 150 is D100 + D50, taken over both subaccounts of
            // 62. The balance 40 is their difference.
            Assert.Equal(110, Funcoes.Credito("62", 1, 3, 0, "2024"));
            Assert.Equal(150, Funcoes.Debito("62", 1, 3, 0, "2024"));
            Assert.Equal(40, Funcoes.Saldo("62", 1, 3, 0, "2024"));
            // The net 40 is a debit, so the credit-side figure is 0 and the debit-side figure
            // holds all of it.
            Assert.Equal(0, Funcoes.SaldoCre("62", 1, 3, 0, "2024"));
            Assert.Equal(40, Funcoes.SaldoDeb("62", 1, 3, 0, "2024"));
            // These sum subaccount balances by side: 6221 nets to D70 (100 − 30) and 6222 nets to
            // C30 (80 − 50).
            Assert.Equal(30, Funcoes.SaldosCre("62", 1, 3, 0, "2024"));
            Assert.Equal(70, Funcoes.SaldosDeb("62", 1, 3, 0, "2024"));
            // 70 matches 100 + 50 − 80, the running balance from month 1 to the end of month 2.
            // Month 2 alone would give a 30 credit.
            Assert.Equal(70, Funcoes.Sld("62", 2, 2, 0, "2024"));
            Assert.Equal("40.00 D", Funcoes.SSaldo("62", 1, 3, 0, "2024"));
            // A different year argument reads that year's own figures, here 999 for 2023.
            Assert.Equal(999, Funcoes.Debito("62", 1, 12, 0, "2023"));
            Assert.Equal("Fornecimentos", Funcoes.DescConta("62", 0, "2024"));
            // The company argument E2 makes the call read that company's description for account
            // 71.
            Assert.Equal("Vendas E2", Funcoes.DescExt("71", 0, "2024", "E2", ""));
            Assert.Equal("240", Funcoes.Taxonomia("T1;T2"));
            Assert.Equal("-500", Funcoes.Taxonomia("T3"));
        }

        [Fact]
        public void CostCentres()
        {
            Assert.Equal(30, Funcoes.CreditoCc("CC1", "62", 1, 3, 0, "2024"));
            Assert.Equal(100, Funcoes.DebitoCc("CC1", "62", 1, 3, 0, "2024"));
            // The cost-centre balance follows the same rule: 100 debit − 30 credit = 70.
            Assert.Equal(70, Funcoes.SaldoCc("CC1", "62", 1, 3, 0, "2024"));
            Assert.Equal(30, Funcoes.SaldoCreCc("CC2", "62", 1, 3, 0, "2024"));
            Assert.Equal(70, Funcoes.SaldoDebCc("CC1", "62", 1, 3, 0, "2024"));
            Assert.Equal("30.00 C", Funcoes.SSaldoCc("CC2", "62", 1, 3, 0, "2024"));
            Assert.Equal("Vendas", Funcoes.DescCc("CC1", 0, "2024"));
            Assert.Equal("Compras", Funcoes.DescCcExt("CC2", 0, "2024", "E1"));
            // EN returns the translated text where one exists (CC1) and the plain description
            // where it does not (CC2).
            Assert.Equal("Sales", Funcoes.DescCcIdioma("CC1", 0, "2024", "EN"));
            Assert.Equal("Compras", Funcoes.DescCcIdioma("CC2", 0, "2024", "EN"));
            Assert.Equal("Sales", Funcoes.DescCcIdiomaExt("CC1", 0, "2024", "EN", "E1"));
        }

        [Fact]
        public void CashFlows()
        {
            Assert.Equal(80, Funcoes.CreditoFc("F2", "62", 1, 3, 0, "2024"));
            Assert.Equal(150, Funcoes.DebitoFc("F2", "62", 1, 3, 0, "2024"));
            // The F2 balance is 150 debit − 80 credit = 70.
            Assert.Equal(70, Funcoes.SaldoFc("F2", "62", 1, 3, 0, "2024"));
            Assert.Equal(30, Funcoes.SaldoCreFc("F1", "62", 1, 3, 0, "2024"));
            Assert.Equal(70, Funcoes.SaldoDebFc("F2", "62", 1, 3, 0, "2024"));
            // The F1 credit of 30 shows as the amount with side C.
            Assert.Equal("30.00 C", Funcoes.SSaldoFc("F1", "62", 1, 3, 0, "2024"));
            Assert.Equal("Pagamentos", Funcoes.DescFc("F2", 0, "2024"));
            Assert.Equal("Recebimentos", Funcoes.DescFcExt("F1", 0, "2024", "E1"));
        }

        [Fact]
        public void BudgetsAndFixedCosts()
        {
            Assert.Equal(150, Funcoes.Orcam("62", 1, 2, 0, "2024"));
            Assert.Equal(150, Funcoes.OrcamCc("CC2", 1, 3, 0, "2024"));
            Assert.Equal(10, Funcoes.Desvio("62", 1, 0, "2024"));
            Assert.Equal(-90, Funcoes.Desvio("62", 2, 0, "2024"));
            Assert.Equal(-490, Funcoes.DesvioCc("CC1", 1, 0, "2024"));
            Assert.Equal(-180, Funcoes.DesvioCc("CC2", 2, 0, "2024"));
            Assert.Equal(300, Funcoes.CustoFixo("6", 1, 3, 0, "2024"));
            // A space and empty strings in the extra arguments leave the result at 100, the same
            // as the fully blank call elsewhere.
            Assert.Equal(100, Funcoes.CustoFixoExt("62", 1, 3, 0, "2024", "E1", " ", "", false));
            // For year 1999 the result is -1, not an amount.
            Assert.Equal(-1, Funcoes.CustoFixoExt("62", 1, 3, 0, "1999", "E1", "", "", false));
        }

        [Fact]
        public void CompanyYearAndGeneral()
        {
            // The offset counts from the signed-in year 2024, so -1 gives 2023 and 1 gives 2025.
            // An offset of 2 finds no year and gives an empty string.
            Assert.Equal("2023", Funcoes.CodigoExercicio(-1));
            Assert.Equal("2025", Funcoes.CodigoExercicio(1));
            Assert.Equal("", Funcoes.CodigoExercicio(2));
            // For company E2 the same offset of 1 gives 2026, so the result is not counted from
            // 2024 there.
            Assert.Equal("2026", Funcoes.CodigoExercicioExt(1, "E2"));
            Assert.Equal("Alfa Lda", Funcoes.Empresa("nome"));
            Assert.Equal("Beta SA", Funcoes.EmpresaExt("nome", "TESTE", "E2"));
            Assert.Equal("2", Funcoes.ConfiguracaoEmpresa("CasasDecimais"));
            // E2 has its own settings: 0 decimal places, against 2 for the signed-in company.
            Assert.Equal("0", Funcoes.ConfiguracaoEmpresaExt("CasasDecimais", "TESTE", "E2"));
            Assert.Equal("2024-01-01", Funcoes.ConfiguracaoEmpresaExercicio("Inicio", 0, "2024"));
            Assert.Equal(1.25, Funcoes.CambioActual("USD"));
            // EUR gives 1, and GBP, which has no rate here, gives 0 rather than an error.
            Assert.Equal(1, Funcoes.CambioActual("EUR"));
            Assert.Equal(0, Funcoes.CambioActual("GBP"));
            Assert.Equal(150, Funcoes.ValorMBCambiado(100, 1.5));
            // 2.5 rounds to 2, half to even, not away from zero.
            Assert.Equal(2, Funcoes.Arredonda(2.5, 0));
            // The date is day/month/year text, and DataEHora(true) adds the time to the second.
            Assert.Equal(DateTime.Today.ToString("dd/MM/yyyy"), Funcoes.Hoje());
            Assert.Matches(@"^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d$", Funcoes.DataEHora(true));
        }

        [Fact]
        public void HumanResources()
        {
            Assert.Equal(2, Funcoes.CodFuncionarios(false, "", "", "", 0, "2024"));
            Assert.Equal("Rui Costa", Funcoes.Funcionario(1, "nome", false, "", "", 0, "2024"));
            // The result has one row per matching employee in a single column, here the two names
            // under S1.
            Assert.Equal(new object[,] { { "Rui Costa" }, { "Ana Lima" } }, Funcoes.Funcionarios("nome", false, "", "S1", 0, "2024"));
            Assert.Equal(1600, Funcoes.AbonosLiquidos(0, false, "", "", "1", "2", 0, "2024"));
            Assert.Equal(2050, Funcoes.AbonosIliquidos(0, false, "", "", "1", "2", 0, "2024"));
            Assert.Equal(130, Funcoes.Descontos(0, false, "", "R1", "", "", "1", "2", 0, "2024"));
            Assert.Equal(436, Funcoes.Encargos(0, false, "D1", "", "O1", "", "1", "1", 0, "2024"));
            Assert.Equal(90, Funcoes.DescontosExt(2, false, "", "", "", "", "", "", 0, "2024", "E1"));
        }

        [Fact]
        public void SavedQueries()
        {
            // The header row comes first, then every data row, all as text in a two-dimensional
            // array.
            Assert.Equal(new object[,] { { "Conta", "Valor" }, { "62", "100" }, { "63", "40" }, { "64", "7" } }, Funcoes.FromConsulta("Q1", "", 0, "2024"));
            // Rows 2 to 3 with the header flag set give 63 and 64 under the header.
            Assert.Equal(new object[,] { { "Conta", "Valor" }, { "63", "40" }, { "64", "7" } }, Funcoes.FromConsultaInsere("Q1", "", 0, "2024", false, true, 2, 3));
            // Company E2 has its own rows for Q1: 71/5 and 72/6.
            Assert.Equal(new object[,] { { "Conta", "Valor" }, { "71", "5" }, { "72", "6" } }, Funcoes.FromConsultaExt("Q1", "", 0, "2024", "E2"));
            // Start row 2 with end 0 runs to E2's last row, leaving just 72/6.
            Assert.Equal(new object[,] { { "Conta", "Valor" }, { "72", "6" } }, Funcoes.FromConsultaInsereExt("Q1", "", 0, "2024", false, true, 2, 0, "E2"));
        }
    }
}
