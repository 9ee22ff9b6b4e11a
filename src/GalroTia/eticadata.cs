/*
 * Exposes worksheet functions to Excel through ExcelDna, as hidden members of the partial
 * Eticadata class. Each function checks the shared myIsInitialized flag before it calls anything.
 * If the flag is set, it forwards its arguments to one Evaluate method on the shared objConfigMps
 * object. If not, it returns a fixed fallback without calling that object. The cost-centre and
 * cash-flow functions also clean some cell arguments with verificaValorCelula and build a formula
 * name from FORMULA_ and ABREV_ helper calls. Every function converts or passes on the evaluator's
 * result so that it becomes the cell value.
 */
using System;
using System.Windows.Forms;

namespace GalroTia
{
    public static partial class Eticadata
    {
        /// <summary>
        /// IsHidden keeps the function out of Excel's function list, but a formula that types the
        /// name still calls it. With no ExcelArgument attributes, ExcelDna shows the parameter
        /// names as the argument names, so renaming a parameter changes what users see.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22331")]
        public static double SaldoCcExt(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            // When the flag is false, the function returns 0 straight away and objConfigMps is not
            // touched. A workbook opened before initialization therefore shows zeros rather than
            // errors.
            if (Eticadata.myIsInitialized)
            {
                // Only plano and cnt pass through verificaValorCelula, and the returned value
                // replaces the argument. cc, exercicio, empresa and moeda reach the evaluator
                // exactly as Excel passed them.
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDO() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), "1", cc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// Six-argument base form of SaldoCreCcExt. Its formula name has no ABREV_EXTENDIDA part,
        /// and it passes no empresa, plano, moeda or histCambios, so the evaluator receives six
        /// trailing values instead of ten.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22344;22331")]
        public static double SaldoCreCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The base forms have no plano argument, so cnt is the only value normalized here.
                cnt = verificaValorCelula(cnt);
                // This is the same call shape as SaldoCcExt, but FORMULA_SALDOCRE is swapped in as
                // the measure. Only the first concatenated part separates the Saldo, SaldoCre,
                // SaldoDeb and SSaldo families.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDOCRE() + ABREV_CENTRO_CUSTO(), "1", cc, cnt, mes1, mes2, tipo, exercicio));
            }

            // The zero fallback matches every other double-returning function in this class.
            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22344;22331")]
        public static double SaldoCreCcExt(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            // This uses the same guard as the base form. The extended variant adds no further
            // checks on empresa, plano or moeda.
            if (Eticadata.myIsInitialized)
            {
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                // The extended name appends ABREV_EXTENDIDA after ABREV_CENTRO_CUSTO. The four
                // extra arguments follow exercicio in the same order as the parameter list.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDOCRE() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), "1", cc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// This uses the same Description value as SaldoDebCcExt below. In the cost-centre and
        /// cash-flow groups, each base function and its extended form share one Description and
        /// differ only in Category.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22343;22331")]
        public static double SaldoDebCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // The measure part is FORMULA_SALDODEB, and the rest of the call matches
                // SaldoCreCc.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDODEB() + ABREV_CENTRO_CUSTO(), "1", cc, cnt, mes1, mes2, tipo, exercicio));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22343;22331")]
        public static double SaldoDebCcExt(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                // Apart from the measure part, this matches SaldoCreCcExt, including the
                // normalization of plano before cnt. The two are independent, so the order does
                // not affect the result.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDODEB() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), "1", cc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// This is the only cost-centre function that returns text. The evaluator's result is
        /// handed back as a string, not a number, so Excel stores whatever formatting the evaluator
        /// produced.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22347;22331")]
        public static string SSaldoCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // Convert.ToString gives an empty string for a null result instead of throwing, so
                // an empty evaluation leaves a blank text cell.
                return System.Convert.ToString(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SSALDO() + ABREV_CENTRO_CUSTO(), "1", cc, cnt, mes1, mes2, tipo, exercicio));
            }

            // The fallback is the string "0", not the number 0. A cell holding it compares as text
            // in worksheet formulas.
            return "0";
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22347;22331")]
        public static string SSaldoCcExt(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            // Here cnt is normalized before plano, the reverse of the double-returning extended
            // functions. The two values are independent, so the order makes no difference.
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                plano = verificaValorCelula(plano);
                // The SSaldo extended name is FORMULA_SSALDO, then ABREV_CENTRO_CUSTO, then
                // ABREV_EXTENDIDA. The text result is converted as in SSaldoCc.
                return System.Convert.ToString(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SSALDO() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), "1", cc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return "0";
        }

        /// <summary>
        /// Cash-flow functions mirror the cost-centre ones. The first argument is a cash-flow
        /// account (cntfc) instead of a cost centre, the family part is ABREV_FLUXO_CAIXA, and the
        /// selector string is "2" instead of "1".
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22255;22336")]
        // CREDITO PERIODO
        public static double CreditoFc(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // cntfc is not normalized, only the second account argument cnt is.
                cnt = verificaValorCelula(cnt);
                // FORMULA_CREDITO is a measure used here but in none of the cost-centre functions.
                // The formula name becomes FORMULA_CREDITO followed by ABREV_FLUXO_CAIXA.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_CREDITO() + ABREV_FLUXO_CAIXA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22255;22336")]
        public static double CreditoFcExt(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            // This matches CreditoFc but appends the four extended arguments and the
            // ABREV_EXTENDIDA suffix.
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                plano = verificaValorCelula(plano);
                // The extended cash-flow name puts ABREV_EXTENDIDA after ABREV_FLUXO_CAIXA, the
                // same order as in the cost-centre extended functions.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_CREDITO() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// Here the parameters are capitalized (Conta, Mes1, Mes2, Tipo, Exercicio), and ExcelDna
        /// shows those names in Excel's function wizard. Conta plays the role that cnt has in the
        /// sibling functions.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22256;22336")]
        // DEBITO PERIODO
        public static double DebitoFc(string cntfc, string Conta, int Mes1, int Mes2, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // Conta takes the place of cnt, so it is the argument that goes through
                // verificaValorCelula.
                Conta = verificaValorCelula(Conta);
                // FORMULA_DEBITO is the measure here, and the argument order matches CreditoFc.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_DEBITO() + ABREV_FLUXO_CAIXA(), "2", cntfc, Conta, Mes1, Mes2, Tipo, Exercicio));
            }
            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22336")]
        public static double DebitoFcExt(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                // The extended debit call adds empresa, plano, moeda and histCambios after
                // exercicio, as in the other extended cash-flow functions.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_DEBITO() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// The description lookup works differently from the balance functions. It builds no
        /// formula name and normalizes no argument. It calls EvaluateFuncoesDescricao with the
        /// field name "Descricao" and packs the arguments into an object array.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22346")]
        // DESCRICAO FLUXO DE CAIXA
        public static string DescFc(string cntfc, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The array holds cntfc, Tipo and Exercicio in that order, and both flags are
                // false. The returned object is turned into text with .ToString(), so the
                // evaluator must return a non-null value.
                return Eticadata.objConfigMps.EvaluateFuncoesDescricao("Descricao", "2", new object[] { cntfc, Tipo, Exercicio }, false, false).ToString();
            }

            // The uninitialized fallback is the text "0", the same as for the SSaldo functions.
            return "0";
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22346")]
        public static string DescFcExt(string cntfc, int Tipo, string Exercicio, string Empresa)
        {
            // The extended description adds Empresa as a fourth array element. The second flag is
            // true, the only difference in the flags from DescFc.
            if (Eticadata.myIsInitialized)
            {
                // Convert.ToString is used here, so a null result becomes an empty string rather
                // than an exception.
                return Convert.ToString(Eticadata.objConfigMps.EvaluateFuncoesDescricao("Descricao", "2", new object[] { cntfc, Tipo, Exercicio, Empresa }, false, true));
            }

            return "0";
        }

        /// <summary>
        /// This is the plain balance for a cash-flow account. It is the FORMULA_SALDO counterpart
        /// of the cost-centre balance, with selector "2".
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22331;22336")]
        public static double SaldoFc(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // Formula name: FORMULA_SALDO followed by ABREV_FLUXO_CAIXA, with no extended
                // suffix.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDO() + ABREV_FLUXO_CAIXA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio));
            }

            return 0;
        }

        /// <summary>
        /// This uses the capitalized parameter names of DebitoFc. Plano and Conta are the two
        /// arguments that get normalized.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22331;22336")]
        public static double SaldoFcExt(string cntfc, string Conta, int Mes1, int Mes2, int Tipo, string Exercicio, string Empresa, string Plano, string Moeda, bool HistCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                Plano = verificaValorCelula(Plano);
                Conta = verificaValorCelula(Conta);
                // The ten trailing arguments go to the evaluator in parameter order, starting with
                // cntfc and ending with HistCambios.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDO() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, Conta, Mes1, Mes2, Tipo, Exercicio, Empresa, Plano, Moeda, HistCambios));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22344;22336")]
        // SALDO CREDOR
        public static double SaldoCreFc(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // The credit-balance measure is combined with the cash-flow family part.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDOCRE() + ABREV_FLUXO_CAIXA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22344;22336")]
        public static double SaldoCreFcExt(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                // This matches SaldoCreFc plus the extended suffix and arguments.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDOCRE() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22343;22336")]
        // SALDO DEVEDOR
        public static double SaldoDebFc(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // The debit-balance measure is combined with the cash-flow family part and
                // selector "2".
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDODEB() + ABREV_FLUXO_CAIXA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22343;22336")]
        public static double SaldoDebFcExt(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                plano = verificaValorCelula(plano);
                cnt = verificaValorCelula(cnt);
                // The extended debit balance follows the same pattern as every other extended
                // cash-flow function.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDODEB() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return 0;
        }

        /// <summary>
        /// This is the text-returning balance for cash flow. It converts the result and falls back
        /// exactly as SSaldoCc does.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Fluxos de Caixa", Description = "22347;22336")]
        public static string SSaldoFc(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                // Convert.ToString maps a null evaluator result to an empty string.
                return System.Convert.ToString(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SSALDO() + ABREV_FLUXO_CAIXA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio));
            }

            return "0";
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22347;22336")]
        public static string SSaldoFcExt(string cntfc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (Eticadata.myIsInitialized)
            {
                cnt = verificaValorCelula(cnt);
                plano = verificaValorCelula(plano);
                // cnt and plano are normalized before the call, and the extended suffix is
                // appended after ABREV_FLUXO_CAIXA.
                return System.Convert.ToString(Eticadata.objConfigMps.EvaluateFuncoesCcFc(FORMULA_SSALDO() + ABREV_FLUXO_CAIXA() + ABREV_EXTENDIDA(), "2", cntfc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios));
            }

            return "0";
        }


        /// <summary>
        /// This reads one configuration field, chosen by Campo, for the current company. The lookup
        /// goes to EvaluateFunctionsConfigurationCompany with the field name alone, and no
        /// normalization or formula name is involved.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "26739")]
        // Configurações por Empresa
        public static string ConfiguracaoEmpresa(string Campo)
        {
            if (Eticadata.myIsInitialized)
            {
                // The result is converted with .ToString(), so it must be non-null. Whatever type
                // the evaluator returns is shown as its text form.
                return Eticadata.objConfigMps.EvaluateFunctionsConfigurationCompany(Campo).ToString();
            }

            // The configuration functions fall back to an empty string, not "0", so an
            // uninitialized workbook shows blank cells.
            return string.Empty;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "26741")]
        public static string ConfiguracaoEmpresaExt(string Campo, string Sistema, string Empresa)
        {
            // The extended form uses an overload that also takes Sistema and Empresa. Its
            // Description value differs from the base function, unlike the balance functions.
            if (Eticadata.myIsInitialized)
            {
                return Eticadata.objConfigMps.EvaluateFunctionsConfigurationCompany(Campo, Sistema, Empresa).ToString();
            }

            return string.Empty;
        }

        /// <summary>
        /// This works like ConfiguracaoEmpresa, but the field is looked up for a fiscal period
        /// given by Tipo and Exercicio.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "26747")]
        // Configurações por Empresa e Exercicio
        public static string ConfiguracaoEmpresaExercicio(string Campo, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // Campo, Tipo and Exercicio are passed in that order to
                // EvaluateFunctionsConfigurationCompanyFiscalPeriod.
                return Eticadata.objConfigMps.EvaluateFunctionsConfigurationCompanyFiscalPeriod(Campo, Tipo, Exercicio).ToString();
            }

            return string.Empty;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "26749")]
        public static string ConfiguracaoEmpresaExercicioExt(string Campo, int Tipo, string Exercicio, string Sistema, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // Sistema and Empresa are appended after the period arguments, matching the order
                // of ConfiguracaoEmpresaExt.
                return Eticadata.objConfigMps.EvaluateFunctionsConfigurationCompanyFiscalPeriod(Campo, Tipo, Exercicio, Sistema, Empresa).ToString();
            }

            return string.Empty;
        }

        /// <summary>
        /// This returns an integer from EvaluateFunctionsCodeEmployees, filtered by the inactive
        /// flag, the department, establishment and income-type strings, and the period. The filter
        /// strings are passed as given.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26722")]
        public static int CodFuncionarios(bool Inativos, string Departamentos, string Estabelecimentos, string TiposRendimento, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // Convert.ToInt32 rounds a fractional double to the nearest integer, with ties
                // going to the even value. For example, 2.5 becomes 2 and 3.5 becomes 4. A null
                // result becomes 0.
                return System.Convert.ToInt32(Eticadata.objConfigMps.EvaluateFunctionsCodeEmployees(Inativos, Departamentos, Estabelecimentos, TiposRendimento, Tipo, Exercicio));
            }

            return 0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26724")]
        public static int CodFuncionariosExt(bool Inativos, string Departamentos, string Estabelecimentos, string TiposRendimento, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // The extended call adds Empresa as the last argument and is otherwise identical.
                return System.Convert.ToInt32(Eticadata.objConfigMps.EvaluateFunctionsCodeEmployees(Inativos, Departamentos, Estabelecimentos, TiposRendimento, Tipo, Exercicio, Empresa));
            }

            return 0;
        }

        /// <summary>
        /// This returns the evaluator's object unchanged, so whatever it produces for the chosen
        /// employee and Campo goes straight to Excel. The fallback is an empty string, not 0.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26640")]
        public static object Funcionario(int CodFuncionario, string Campo, bool Inativos, string Departamentos, string Estabelecimentos, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // No conversion is applied here, unlike the numeric HRM functions below.
                return Eticadata.objConfigMps.EvaluateFunctionsEmployee(CodFuncionario, Campo, Inativos, Departamentos, Estabelecimentos, Tipo, Exercicio);
            }

            return string.Empty;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26642")]
        public static object FuncionarioExt(int CodFuncionario, string Campo, bool Inativos, string Departamentos, string Estabelecimentos, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // Empresa is appended after Exercicio, and the result is again returned unchanged.
                return Eticadata.objConfigMps.EvaluateFunctionsEmployee(CodFuncionario, Campo, Inativos, Departamentos, Estabelecimentos, Tipo, Exercicio, Empresa);
            }

            return string.Empty;
        }

        /// <summary>
        /// This is the plural form of Funcionario. It takes no employee code and passes Campo with
        /// the filters to EvaluateFunctionsEmployees. The object comes back unconverted, so it can
        /// fill a range.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26644")]
        public static object Funcionarios(string Campo, bool Inativos, string Departamentos, string Estabelecimentos, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                return Eticadata.objConfigMps.EvaluateFunctionsEmployees(Campo, Inativos, Departamentos, Estabelecimentos, Tipo, Exercicio);
            }

            return string.Empty;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26646")]
        public static object FuncionariosExt(string Campo, bool Inativos, string Departamentos, string Estabelecimentos, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // This matches Funcionarios with Empresa added at the end.
                return Eticadata.objConfigMps.EvaluateFunctionsEmployees(Campo, Inativos, Departamentos, Estabelecimentos, Tipo, Exercicio, Empresa);
            }

            return string.Empty;
        }

        /// <summary>
        /// This returns a double from EvaluateFunctionsSubsidiesNetValue, for one employee, a set
        /// of subsidy codes, receipt types and a period range given as strings.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26652")]
        public static double AbonosLiquidos(int CodFuncionario, bool Inativos, string CodAbonos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The result is first turned into text and then parsed back. Both steps use the
                // current culture, so a value of 1234.5 survives the round trip. A null result
                // throws on .ToString(), and text that is not a number throws a FormatException.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsSubsidiesNetValue(CodFuncionario, Inativos, CodAbonos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio).ToString());
            }

            return 0.0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26654")]
        public static double AbonosLiquidosExt(int CodFuncionario, bool Inativos, string CodAbonos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // The extended call passes the same arguments plus Empresa and converts through a
                // string in the same way.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsSubsidiesNetValue(CodFuncionario, Inativos, CodAbonos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio, Empresa).ToString());
            }

            return 0.0;
        }

        /// <summary>
        /// This matches AbonosLiquidos except for the evaluator method, which is
        /// EvaluateFunctionsSubsidiesGross.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26656")]
        public static double AbonosIliquidos(int CodFuncionario, bool Inativos, string CodAbonos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The string round trip and its conditions are the same as in AbonosLiquidos.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsSubsidiesGross(CodFuncionario, Inativos, CodAbonos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio).ToString());
            }

            return 0.0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26658")]
        public static double AbonosIliquidosExt(int CodFuncionario, bool Inativos, string CodAbonos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsSubsidiesGross(CodFuncionario, Inativos, CodAbonos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio, Empresa).ToString());
            }

            return 0.0;
        }

        /// <summary>
        /// This takes deduction codes plus strRegimes and strOrganismos ahead of the receipt types
        /// and period. All ten arguments reach EvaluateFunctionsDiscounts in parameter order.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26660")]
        public static double Descontos(int CodFuncionario, bool Inativos, string CodDescontos, string strRegimes, string strOrganismos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The result is converted to double through its string form, like the subsidy
                // functions.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsDiscounts(CodFuncionario, Inativos, CodDescontos, strRegimes, strOrganismos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio).ToString());
            }

            return 0.0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26662")]
        public static double DescontosExt(int CodFuncionario, bool Inativos, string CodDescontos, string strRegimes, string strOrganismos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // Empresa is the eleventh and final argument of the extended call.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsDiscounts(CodFuncionario, Inativos, CodDescontos, strRegimes, strOrganismos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio, Empresa).ToString());
            }

            return 0.0;
        }

        /// <summary>
        /// This takes the same argument list as Descontos, including the parameter named
        /// CodDescontos, but calls EvaluateFunctionsExpenses.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM", Description = "26664")]
        public static double Encargos(int CodFuncionario, bool Inativos, string CodDescontos, string strRegimes, string strOrganismos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio)
        {
            if (Eticadata.myIsInitialized)
            {
                // The result is converted through its string form, as in Descontos, with the same
                // current-culture parse.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsExpenses(CodFuncionario, Inativos, CodDescontos, strRegimes, strOrganismos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio).ToString());
            }

            return 0.0;
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - HRM - Extended", Description = "26666")]
        public static double EncargosExt(int CodFuncionario, bool Inativos, string CodDescontos, string strRegimes, string strOrganismos, string TiposRecibos, string PeriodoInicial, string PeriodoFinal, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // The extended expense call appends Empresa and converts in the same way.
                return System.Convert.ToDouble(Eticadata.objConfigMps.EvaluateFunctionsExpenses(CodFuncionario, Inativos, CodDescontos, strRegimes, strOrganismos, TiposRecibos, PeriodoInicial, PeriodoFinal, Tipo, Exercicio, Empresa).ToString());
            }

            return 0.0;
        }

        /// <summary>
        /// Saved query result as a raw object so it can fill a range, as the Ext variant does.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "26648")]
        public static object FromConsulta(string IDConsulta, string Parametros, int Tipo, string Exercicio)
        {
            // The query ID and the Parametros string are passed without any parsing here.
            // Parametros goes to the evaluator as one string.
            if (Eticadata.myIsInitialized)
            {
                return Eticadata.objConfigMps.EvaluateFunctionsFromQuery(IDConsulta, Parametros, Tipo, Exercicio);
            }

            return string.Empty;
        }

        /// <summary>
        /// Saved query result of the named company, returned unconverted so it can fill a range.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "26650")]
        public static object FromConsultaExt(string IDConsulta, string Parametros, int Tipo, string Exercicio, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // Empresa is appended after Exercicio, and no conversion is applied.
                return Eticadata.objConfigMps.EvaluateFunctionsFromQuery(IDConsulta, Parametros, Tipo, Exercicio, Empresa);
            }

            return string.Empty;
        }

        /// <summary>
        /// This adds four controls to the query call: InserirLinhas, MostrarCabecalho, LinhaInicial
        /// and LinhaFinal. All are handed straight to EvaluateFunctionsFromQueryInsert, with no
        /// range check that LinhaInicial is at most LinhaFinal.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "30290")]
        public static object FromConsultaInsere(string IDConsulta, string Parametros, int Tipo, string Exercicio, bool InserirLinhas, bool MostrarCabecalho, int LinhaInicial, int LinhaFinal)
        {
            if (Eticadata.myIsInitialized)
            {
                // The result is returned as an object, so the evaluator decides what shape reaches
                // the sheet.
                return Eticadata.objConfigMps.EvaluateFunctionsFromQueryInsert(IDConsulta, Parametros, Tipo, Exercicio, InserirLinhas, MostrarCabecalho, LinhaInicial, LinhaFinal);
            }

            // When not initialized, this returns an empty string, the same fallback as the other
            // object-returning functions.
            return string.Empty;
        }

        /// <summary>
        /// Extended insert variant. Like FromConsultaExt, it returns the result unconverted.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "30292")]
        public static object FromConsultaInsereExt(string IDConsulta, string Parametros, int Tipo, string Exercicio, bool InserirLinhas, bool MostrarCabecalho, int LinhaInicial, int LinhaFinal, string Empresa)
        {
            if (Eticadata.myIsInitialized)
            {
                // The argument order matches FromConsultaInsere, with Empresa last.
                return Eticadata.objConfigMps.EvaluateFunctionsFromQueryInsert(IDConsulta, Parametros, Tipo, Exercicio, InserirLinhas, MostrarCabecalho, LinhaInicial, LinhaFinal, Empresa);
            }

            // This extended function falls back to an empty string as well.
            return string.Empty;
        }
    }
}
