/*
 * Checks rules shared by the worksheet functions, calling them directly as static methods. The
 * tests cover how text arguments are trimmed, what empty and null arguments mean, the extended
 * variants with their company, currency and year arguments, balances returned as text, employee
 * filters, and the row window of FromConsultaInsere. Most expectations can be read against the
 * figures and calls in FunctionTests.
 */
using Xunit;
using Funcoes = GalroTia.Eticadata;

namespace Tests
{
    /// <summary>The rules the worksheet functions rest on; data and sign-in as in FunctionTests.</summary>
    public class FunctionRuleTests
    {
        public FunctionRuleTests()
        {
            // Each test starts with its own sign-in, which must return no entries.
            Assert.Empty(Erp.AutoOpen());
        }

        [Fact]
        public void CellValuesAreTrimmedAndAnEmptyCellMeansEveryAccount()
        {
            // " 62 " gives the same 30 as "62" in the cost-centre tests, so spaces around the
            // account are ignored.
            Assert.Equal(30, Funcoes.CreditoCc("CC1", " 62 ", 1, 3, 0, "2024"));
            Assert.Equal(70, Funcoes.SaldoFcExt("F2", "62 ", 1, 3, 0, "2024", "", "", "", false));
            // A null account widens the sum to every account in CC1: 530, against 30 for account
            // 62 alone.
            Assert.Equal(530, Funcoes.CreditoCc("CC1", null, 1, 3, 0, "2024"));
        }

        [Fact]
        public void ExtendedVariantsNameTheSameFormulaWithTheExtendedSuffixLast()
        {
            // With blank extra arguments and false, each Ext call matches its short form: 30 as
            // CreditoCc, 30 as SaldoCreFc for F1, 70 as Sld, and 100 as CustoFixoExt with E1.
            Assert.Equal(30, Funcoes.CreditoCcExt("CC1", "62", 1, 3, 0, "2024", "", "", "", false));
            Assert.Equal(30, Funcoes.SaldoCreFcExt("F1", "62", 1, 3, 0, "2024", "", "", "", false));
            Assert.Equal(70, Funcoes.SldExt("62", 2, 2, 0, "2024", "", "", "", false));
            Assert.Equal(100, Funcoes.CustoFixoExt("62", 1, 3, 0, "2024", "", "", "", false));
        }

        [Fact]
        public void ExtendedCompanyYearAndCurrencyArguments()
        {
            // The USD result equals the 40 balance divided by the USD rate 1.25 that CambioActual
            // reports: 40 / 1.25 = 32.
            Assert.Equal(32, Funcoes.SaldoExt("62", 1, 3, 0, "2024", "", "", "USD", false));
            // For company E2 the balance is 10, with or without USD.
            Assert.Equal(10, Funcoes.SaldoExt("62", 1, 3, 0, "2024", "E2", "", "", false));
            Assert.Equal(10, Funcoes.SaldoExt("62", 1, 3, 0, "2024", "E2", "", "USD", false));
            // An empty year gives 150, the same as year 2024, so it falls back to the signed-in
            // year.
            Assert.Equal(150, Funcoes.DebitoExt("62", 1, 3, 0, "", "", "", "", false));
            Assert.Equal(10, Funcoes.DebitoCcExt("CC1", "62", 1, 3, 0, "2024", "E2", "", "", false));
        }

        [Fact]
        public void TextBalancesGiveTheAmountAndItsSide()
        {
            // Months 2 to 3 of account 62 are D50 against C80 + C30 = 110, so the text is the 60
            // difference with two decimals and C for the credit side.
            Assert.Equal("60.00 C", Funcoes.SSaldo("62", 2, 3, 0, "2024"));
            Assert.Equal("32.00 D", Funcoes.SSaldoExt("62", 1, 3, 0, "2024", "", "", "USD", false));
            Assert.Equal("70.00 D", Funcoes.SSaldoCcExt("CC1", "62", 1, 3, 0, "2024", "", "", "", false));
            Assert.Equal("70.00 D", Funcoes.SSaldoFcExt("F2", "62", 1, 3, 0, "2024", "", "", "", false));
        }

        [Fact]
        public void HumanResourcesFilters()
        {
            // With the first flag true, one more employee is counted: 3 here, against 2 when it is
            // false.
            Assert.Equal(3, Funcoes.CodFuncionarios(true, "", "", "", 0, "2024"));
            Assert.Equal(2, Funcoes.CodFuncionarios(true, "D1", "", "", 0, "2024"));
            Assert.Equal(2, Funcoes.CodFuncionariosExt(false, "D1;D2", "S1", "", 0, "2024", "E1"));
            // Employee 3 is found only when that flag is true.
            Assert.Equal("", Funcoes.Funcionario(3, "nome", false, "", "", 0, "2024"));
            Assert.Equal("Rita Sousa", Funcoes.FuncionarioExt(3, "nome", true, "", "", 0, "2024", "E1"));
            // Filtering by D1 excludes employee 2, so its name comes back empty.
            Assert.Equal("", Funcoes.Funcionario(2, "nome", false, "D1", "", 0, "2024"));
            // Setting the flag raises the total from 1600 to 2100 for otherwise equal arguments.
            Assert.Equal(2100, Funcoes.AbonosLiquidos(0, true, "", "", "1", "2", 0, "2024"));
            Assert.Equal(800, Funcoes.AbonosLiquidos(1, false, "A1", "", "", "", 0, "2024"));
            Assert.Equal(1500, Funcoes.AbonosLiquidosExt(0, false, "", "N", "1", "1", 0, "2024", "E1"));
            Assert.Equal(20, Funcoes.Descontos(0, false, "", "", "O2", "", "", "", 0, "2024"));
        }

        [Fact]
        public void QueryWindowOfFromConsultaInsere()
        {
            // The last two arguments are the first and last data row, counted from 1. A last row
            // of 0 reaches the end, giving all three rows, and with the sixth argument false no
            // header is added.
            Assert.Equal(new object[,] { { "62", "100" }, { "63", "40" }, { "64", "7" } }, Funcoes.FromConsultaInsere("Q1", "", 0, "2024", false, false, 1, 0));
            // With the sixth argument true the header comes first. A last row of 9, beyond the
            // three rows, stops at row 3 and leaves only 64/7.
            Assert.Equal(new object[,] { { "Conta", "Valor" }, { "64", "7" } }, Funcoes.FromConsultaInsere("Q1", "", 0, "2024", true, true, 3, 9));
        }
    }
}
