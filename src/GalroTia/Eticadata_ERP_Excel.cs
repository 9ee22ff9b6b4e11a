/*
 * Exposes Eticadata ERP data to Excel through ExcelDna: two ribbon commands handle report tables,
 * and a set of hidden worksheet functions return account and cost-centre figures, descriptions,
 * exchange rates, dates and company data. Every worksheet function checks myIsInitialized first
 * and returns a neutral value instead of calling objConfigMps, which the class shares with
 * appExcel and MyRibbon.myEtiApp. Balance functions build a formula code from resource texts,
 * append ABREV_CENTRO_CUSTO and/or ABREV_EXTENDIDA, and hand it with the cell arguments to an
 * objConfigMps evaluator. The Ext variants add company, plan, currency and exchange-history
 * arguments. The explode command wraps ExplodeTable in manual calculation with screen updating
 * off, and restores both whether or not it throws.
 */
using System;
using System.Linq;
using System.ComponentModel;
using System.Windows;

using Eticadata.Controls;
using Eticadata.BaseCode;
using Eticadata.ERP;
using Eticadata.Generics;

namespace GalroTia
{
    #region FUNÇÕES DO EXCEL PARA O ERP POR VERSÃO

    public static partial class Eticadata
    {
        #region FUNÇÕES DO EXCEL ERP V18
        //*****************************************************************************************
        //                                  Eticadata ERP 18

        #region Códigos das fórmulas em Excel do ERP v18
        static string FORMULA_CREDITO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Cre); }
        /// <summary>
        /// Each formula code and abbreviation in this group is read from
        /// MyRibbon.myEtiApp.Resources.GetMsg on every call and is never cached, so each call needs
        /// myEtiApp to exist. The worksheet functions call these only after passing the
        /// myIsInitialized check.
        /// </summary>
        static string FORMULA_DEBITO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Deb); }
        static string FORMULA_SALDO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Sld); }
        static string FORMULA_SALDOCRE() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_SldCre); }
        static string FORMULA_SALDODEB() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_SldDeb); }
        static string FORMULA_SALDOSCRE() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_SldsCre); }
        static string FORMULA_SALDOSDEB() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_SldsDeb); }
        static string FORMULA_SLD() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Sld2); }
        static string FORMULA_SSALDO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_SSld); }
        /// <summary>
        /// The two abbreviations are suffixes, not whole codes: cost-centre functions append
        /// ABREV_CENTRO_CUSTO to a formula code, so CreditoCc evaluates FORMULA_CREDITO() +
        /// ABREV_CENTRO_CUSTO().
        /// </summary>
        static string ABREV_CENTRO_CUSTO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Cc); }
        static string ABREV_FLUXO_CAIXA() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_Fc); }
        /// <summary>
        /// ABREV_EXTENDIDA is the only public member of this group. The Ext functions always append
        /// it last, after ABREV_CENTRO_CUSTO when both apply, so CreditoCcExt builds credit +
        /// centre + extended in that order.
        /// </summary>
        public static string ABREV_EXTENDIDA() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_ExtFrm_A); }
        /// <summary>
        /// CustoFixo and CustoFixoExt are the callers of this code in this file.
        /// </summary>
        static string FORMULA_CUSTO_FIXO() { return MyRibbon.myEtiApp.Resources.GetMsg(Resources.enumMSGETI.MSGETI_FM_CF); }
        #endregion
        #region UTILIZAÇÃO
        //Botão explodir tabela
        [ExcelDna.Integration.ExcelCommand(Name = "MyButtonERPv18ExplodeTable_Click")]
        public static void MyButtonERPv18ExplodeTable_Click()
        {
            // myHasAddHandler makes the ProcessExit subscription happen once per process. Without
            // the flag, every click would add another handler, and ShutDown would run once per
            // click when the process exits.
            if (!myHasAddHandler)
            {
                AppDomain.CurrentDomain.ProcessExit += new EventHandler(ShutDown);
                myHasAddHandler = true;
            }
            try
            {
                // Manual calculation stops every inserted cell from recalculating while the table
                // is expanded.
                appExcel.ScreenUpdating = false;
                appExcel.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationManual;
                // The active sheet's index and the active cell's row and column are captured after
                // calculation is switched to manual, and they become ExplodeTable's starting
                // position. ActiveSheet is late-bound, so its Index goes through Convert.ToInt32.
                // For a selection at C5 on the second sheet the call is ExplodeTable(2, 5, 3).
                int Sheet_f = Convert.ToInt32(appExcel.ActiveSheet.Index), Rw_f = appExcel.ActiveCell.Row, Cl_f = appExcel.ActiveCell.Column;
                ExplodeTable(Sheet_f, Rw_f, Cl_f);
                // Automatic calculation and screen updating are restored here when ExplodeTable
                // returns normally, and in the catch block when it throws.
                appExcel.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic;
                appExcel.ScreenUpdating = true;
            }
            catch (Exception Exc)
            {
                // This is the same restore as on the success path, so a failure inside
                // ExplodeTable doesn't leave Excel in manual calculation with the screen frozen.
                appExcel.Calculation = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic;
                appExcel.ScreenUpdating = true;
                // The exception is shown with its stack trace under MyRibbon.CaptionTitle and then
                // swallowed, so the command returns to Excel normally.
                System.Windows.Forms.MessageBox.Show(Exc.Message + System.Environment.NewLine + Exc.StackTrace, MyRibbon.CaptionTitle);
            }
        }

        //Botão calcular tabela
        [ExcelDna.Integration.ExcelCommand(Name = "MyCalculateERPv18_Click")]
        public static void MyCalculateERPv18_Click()
        {
            try
            {
                appExcel.ScreenUpdating = false;
                // CalculateFull recalculates every formula in all open workbooks, including those
                // Excel considers up to date, so the ERP worksheet functions run again. Screen
                // updating is off only during that pass.
                appExcel.CalculateFull();
                appExcel.ScreenUpdating = true;
                // ExplodeTableAll runs after the full recalculation and after screen updating has
                // been turned back on, so its changes appear on screen while it works.
                ExplodeTableAll();
            }
            catch (Exception Exc)
            {
                // Any exception from the recalculation or from ExplodeTableAll is reported here
                // and is not rethrown.
                System.Windows.Forms.MessageBox.Show(Exc.Message + System.Environment.NewLine + Exc.StackTrace, MyRibbon.CaptionTitle);
            }
        }

        /// <summary>
        /// IsHidden keeps this function and every other function in the file out of Excel's
        /// function wizard, while formulas can still call them by name. Category groups them under
        /// Eticadata headings.
        /// </summary>
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22389")]
        public static double Arredonda(double valor, int NumCasasDec)
        {
            // Every worksheet function starts with this check and returns a neutral value instead
            // of reaching the ERP. Numbers return 0, most text results return an empty string, and
            // the description and formatted-balance functions return "0".
            if (myIsInitialized == false)
            {
                return 0;
            }

            // Math.Round uses banker's rounding by default, so midpoints go to the even digit:
            // Arredonda(2.5, 0) gives 2 and Arredonda(3.5, 0) gives 4. NumCasasDec must be in
            // 0..15, otherwise Math.Round throws ArgumentOutOfRangeException.
            return Math.Round(valor, NumCasasDec);
        }
        //Devolve o código de exercício para uma determinada amplitude
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22366")]
        public static string CodigoExercicio(int amplitude)
        {
            string Exercicio = MyRibbon.myEtiApp.ActiveExercicio.Codigo;
            if (myIsInitialized == false)
            {
                return string.Empty;
            }

            // CFGet_Exercicio receives amplitude together with the active exercise code read from
            // MyRibbon.myEtiApp. CodigoExercicioExt takes a company instead and doesn't read the
            // active exercise.
            return objConfigMps.CFGet_Exercicio(amplitude, Exercicio);
        }

        //Devolve o código de exercício para uma determinada amplitude
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "26037")]
        public static string CodigoExercicioExt(int amplitude, string empresa)
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }

            // Here the amplitude travels as text inside the argument array, next to the company
            // code. The evaluator's object result is turned into the cell's text with ToString.
            return objConfigMps.EvaluateFuncoesCodigoExercico(new object[] { amplitude.ToString(), empresa }).ToString();
        }

        //Devolve um dado indicado da empresa actual
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22373")]
        public static string Empresa([ExcelDna.Integration.ExcelArgument(Name = "campo", Description = "")] string campo)
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }

            // With only the field name in the array, this call differs from EmpresaExt, which
            // passes the same evaluator a three-item array with system and company after the
            // field.
            return objConfigMps.EvaluateFuncoesEmpresa(new object[] { campo }).ToString();
        }

        //Devolve um dado indicado da empresa seleccionada
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22373")]
        public static string EmpresaExt(string campo, string sistema, string empresa)
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }

            // This is the same evaluator as Empresa; the array order here is field, system,
            // company.
            return objConfigMps.EvaluateFuncoesEmpresa(new object[] { campo, sistema, empresa }).ToString();
        }

        //Devolve a data actual               
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22387")]
        public static string Hoje()
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }
            // The "/" in a custom .NET date format is the culture's date separator, so under a
            // culture that uses "-" the result reads like 05-03-2030. The value is text, not an
            // Excel date serial, and it carries no time.
            return System.DateTime.Today.ToString("dd/MM/yyyy");
        }

        //Devolve a data e a hora actual
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22386")]
        public static string DataEHora(bool ComHora)
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }
            if (ComHora)
            {
                // With ComHora true the time is appended in 24-hour form, for example "05/03/2030
                // 14:07:09". With false the result is the same as Hoje.
                return System.DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss");
            }
            return System.DateTime.Today.ToString("dd/MM/yyyy");
        }

        /// Devolve o câmbio actual para uma determinada moeda                 

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22375")]
        public static double CambioActual(string moeda)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The currency code goes straight to CFGet_CambioActual, with no conversion or check
            // here.
            return objConfigMps.CFGet_CambioActual(moeda);
        }

        /// Devolve o valor convertido (em moeda nacional) com uma determinada taxa de câmbio                 
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22371")]
        public static double ValorMBCambiado(double Valor, double CambioDestino)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The rate is applied as a multiplier: Valor 100 with CambioDestino 1.25 returns 125.
            // Any rate, including 0 or a negative one, is used as given.
            return Valor * CambioDestino;
        }

        //Devolve o custo fixo para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Diversas", Description = "22874")]
        public static double CustoFixo(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_CUSTO_FIXO(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22874")]
        public static double CustoFixoExt(string cnt, int mes1, int mes2, int tipo, string exercicio,
            string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }
            string result = "";
            // plano goes through verificaValorCelula before ValidaParametros sees it.
            plano = verificaValorCelula(plano);
            result = objConfigMps.ValidaParametros(empresa, exercicio, ref plano, tipo);

            if (result.Length > 0)
            {
                return Convert.ToDouble(result);
            }
            // The extended code is FORMULA_CUSTO_FIXO() + ABREV_EXTENDIDA(). The argument array
            // grows from five to nine items: the basic five, then empresa, plano, moeda and
            // histCambios.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_CUSTO_FIXO() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve o desvio para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Orçamentos", Description = "22363")]
        public static double Desvio(string cnt, int mes, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // CFGet_Desvios takes 16-bit values, so mes and tipo go through Convert.ToInt16, which
            // throws OverflowException outside -32768..32767 (for example, mes = 40000). The
            // balance type is fixed to Saldos.TipoSaldos.Desv.
            return objConfigMps.CFGet_Desvios(cnt, Convert.ToInt16(mes), Convert.ToInt16(tipo), Convert.ToInt16(Saldos.TipoSaldos.Desv), exercicio);
        }

        //Devolve a previsão para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Orçamentos", Description = "22361")]
        public static double Orcam(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The month range and type are narrowed to Int16 the same way. This call uses
            // CFGet_Orcam_Formulas with configurador.TabelaAcesso.Pla, while OrcamCc calls
            // CFGet_Orcam with TabelaAcesso.Cc.
            return objConfigMps.CFGet_Orcam_Formulas(cnt, Convert.ToInt16(mes1), Convert.ToInt16(mes2), Convert.ToInt16(tipo), Convert.ToInt16(configurador.TabelaAcesso.Pla), exercicio);
        }

        //Devolve o desvio para um determinado centro
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Orçamentos", Description = "22362")]
        public static double DesvioCc(string cc, int mes, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The call has the same shape as in Desvio; the centre code takes the position where
            // Desvio passes the account.
            return objConfigMps.CFGet_Desvios(cc, Convert.ToInt16(mes), Convert.ToInt16(tipo), Convert.ToInt16(Saldos.TipoSaldos.Desv), exercicio);
        }

        //Devolve a previsão para um determinado centro
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Orçamentos", Description = "22360")]
        public static double OrcamCc(string cc, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // This uses the same Int16 narrowing as Orcam, but goes through CFGet_Orcam with
            // configurador.TabelaAcesso.Cc.
            return objConfigMps.CFGet_Orcam(cc, Convert.ToInt16(mes1), Convert.ToInt16(mes2), Convert.ToInt16(tipo), Convert.ToInt16(configurador.TabelaAcesso.Cc), exercicio);
        }
        //------------------------------------------FUNCOES-------------------------------------------
        //Devolve o crédito para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22255;22326")]
        public static double Credito(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The non-extended plan functions in this section share this shape: resource code,
            // selector "0", five arguments. They differ only in which resource code they send.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_CREDITO(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22255;22326")]
        public static double CreditoExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }
            plano = verificaValorCelula(plano);
            // For CreditoExt the code becomes credit plus the extended suffix, and the nine
            // arguments keep the basic order with empresa, plano, moeda and histCambios after
            // exercicio. Only plano goes through verificaValorCelula; empresa and moeda are passed
            // as received.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_CREDITO() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve o débito para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22256;22326")]
        public static double Debito(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_DEBITO(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22326")]
        public static double DebitoExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }
            plano = verificaValorCelula(plano);
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_DEBITO() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve a descrição da conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22359")]
        public static string DescConta(string cnt, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }
            // Account descriptions read the field named "Descricao" with selector "0", the same
            // selector as the plan balances. Both trailing flags are false here, while DescExt
            // passes true, true and adds company and plan to the array.
            return objConfigMps.EvaluateFuncoesDescricao("Descricao", 0.ToString(), new object[] { cnt, tipo, exercicio }, false, false).ToString();
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22359")]
        public static string DescExt(string cnt, int tipo, string exercicio, string empresa, string plano)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // DescExt passes plano as received, without the verificaValorCelula step that the
            // balance Ext functions apply.
            return objConfigMps.EvaluateFuncoesDescricao("Descricao", 0.ToString(), new object[] { cnt, tipo, exercicio, empresa, plano }, true, true).ToString();
        }

        //Devolve o saldo para uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22256;22326")]
        public static double Saldo(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDO(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22326")]
        public static double SaldoExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }
            plano = verificaValorCelula(plano);
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDO() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve o saldo credor de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22256;22327;22358")]
        public static double SaldoCre(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The credit-balance pair uses capitalised parameter names but keeps the same
            // five-argument order as the other plan functions.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOCRE(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22327;22358")]
        public static double SaldoCreExt(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio, string Empresa, string Plano, string Moeda, bool HistCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }
            Plano = verificaValorCelula(Plano);

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOCRE() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio, Empresa, Plano, Moeda, HistCambios }));
        }

        //Devolve o saldo devedor de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22256;22327;22357")]
        public static double SaldoDeb(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDODEB(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22327;22357")]
        public static double SaldoDebExt(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio, string Empresa, string Plano, string Moeda, bool HistCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            Plano = verificaValorCelula(Plano);

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDODEB() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio, Empresa, Plano, Moeda, HistCambios }));
        }

        //Devolve os saldos credores de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22356;22354")]
        public static double SaldosCre(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // SaldosCre and SaldosDeb read their own resource entries, separate from SaldoCre and
            // SaldoDeb, so the two families send different formula codes to the same evaluator.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOSCRE(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22356;22354")]
        public static double SaldosCreExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            plano = verificaValorCelula(plano);
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOSCRE() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve os saldos devedores de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22355;22354")]
        public static double SaldosDeb(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOSDEB(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22355;22354")]
        public static double SaldosDebExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            plano = verificaValorCelula(plano);

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SALDOSDEB() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve o saldo de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22256;22326;22353")]
        public static double Sld(string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // Sld has its own resource entry, separate from Saldo's, and is otherwise evaluated in
            // exactly the same way.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SLD(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22326;22353")]
        public static double SldExt(string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            plano = verificaValorCelula(plano);

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesPlano(FORMULA_SLD() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve o saldo formatado de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "22352;22348;22338")]
        public static string SSaldo(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // SSaldo returns text, not a number: the evaluator's result goes through
            // Convert.ToString, which turns a null result into an empty string.
            return Convert.ToString(objConfigMps.EvaluateFuncoesPlano(FORMULA_SSALDO(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22352;22348;22338")]
        public static string SSaldoExt(string Conta, int Mes1, int Mes2, int Tipo, string Exercicio, string Empresa, string Plano, string Moeda, bool HistCambios)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            Plano = verificaValorCelula(Plano);

            return Convert.ToString(objConfigMps.EvaluateFuncoesPlano(FORMULA_SSALDO() + ABREV_EXTENDIDA(), 0.ToString(), new object[] { Conta, Mes1, Mes2, Tipo, Exercicio, Empresa, Plano, Moeda, HistCambios }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Plano de Contas", Description = "23467")]
        public static string Taxonomia(string Taxonomias)
        {
            if (myIsInitialized == false)
            {
                return string.Empty;
            }
            // The taxonomy text is the whole argument to EvaluateTaxonomies. Its result goes
            // through Convert.ToString, so a null result shows as an empty cell.
            return Convert.ToString(objConfigMps.EvaluateTaxonomies(Taxonomias));
        }

        //Devolve o crédito de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22255;22331")]
        public static double CreditoCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            // The cost-centre functions run the account through verificaValorCelula but pass the
            // centre code as given.
            cnt = verificaValorCelula(cnt);
            // Cost-centre figures go to EvaluateFuncoesCcFc with selector "1" and the code credit
            // + ABREV_CENTRO_CUSTO. The centre code comes first in the argument array, ahead of
            // the account.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesCcFc(FORMULA_CREDITO() + ABREV_CENTRO_CUSTO(), 1.ToString(), new object[] { cc, cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22255;22331")]
        public static double CreditoCcExt(string Cc, string Conta, int Mes1, int Mes2, int Tipo, string Exercicio, string Empresa, string Plano, string Moeda, bool HistCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            Plano = verificaValorCelula(Plano);
            Conta = verificaValorCelula(Conta);
            // Both Plano and Conta pass through verificaValorCelula here. The code stacks all
            // three parts in order (credit, centre, extended), and the array holds ten items.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesCcFc(FORMULA_CREDITO() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), 1.ToString(), new object[] { Cc, Conta, Mes1, Mes2, Tipo, Exercicio, Empresa, Plano, Moeda, HistCambios }));
        }

        //Devolve o débito de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22256;22331")]
        public static double DebitoCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            cnt = verificaValorCelula(cnt);
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesCcFc(FORMULA_DEBITO() + ABREV_CENTRO_CUSTO(), 1.ToString(), new object[] { cc, cnt, mes1, mes2, tipo, exercicio }));
        }

        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22256;22331")]
        public static double DebitoCcExt(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio, string empresa, string plano, string moeda, bool histCambios)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            plano = verificaValorCelula(plano);
            // This is the same order as CreditoCcExt: plano, then the account, go through
            // verificaValorCelula, and the centre code is left unchanged.
            cnt = verificaValorCelula(cnt);

            return Convert.ToDouble(objConfigMps.EvaluateFuncoesCcFc(FORMULA_DEBITO() + ABREV_CENTRO_CUSTO() + ABREV_EXTENDIDA(), 1.ToString(), new object[] { cc, cnt, mes1, mes2, tipo, exercicio, empresa, plano, moeda, histCambios }));
        }

        //Devolve a descrição do centro de custo
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22351")]
        public static string DescCc(string cc, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // Centre descriptions use selector "1", matching the cost-centre balance functions,
            // with the same "Descricao" field and both flags false.
            return objConfigMps.EvaluateFuncoesDescricao("Descricao", 1.ToString(), new object[] { cc, tipo, exercicio }, false, false).ToString();
        }

        //Devolve a descrição do centro de custo
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22351")]
        public static string DescCcExt(string cc, int tipo, string exercicio, string empresa)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // Only the second flag is true here, whereas DescExt sets both. The result goes
            // through Convert.ToString instead of ToString.
            return Convert.ToString(objConfigMps.EvaluateFuncoesDescricao("Descricao", 1.ToString(), new object[] { cc, tipo, exercicio, empresa }, false, true));
        }

        //Devolve a descrição do centro de custo
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22349")]
        public static string DescCcIdioma(string cc, int tipo, string exercicio, string idioma)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // idioma is used both as the field name requested from the evaluator and as the fourth
            // array item.
            return Convert.ToString(objConfigMps.EvaluateFuncoesDescricao(idioma, 1.ToString(), new object[] { cc, tipo, exercicio, idioma }, false, false));
        }

        //Devolve a descrição do centro de custo
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Extendidas", Description = "22349")]
        public static string DescCcIdiomaExt(string cc, int tipo, string exercicio, string idioma, string empresa)
        {
            if (myIsInitialized == false)
            {
                return "0";
            }

            // The array here ends with empresa and an empty string, and idioma appears only as the
            // field name. The flags are false, true, as in DescCcExt.
            return Convert.ToString(objConfigMps.EvaluateFuncoesDescricao(idioma, 1.ToString(), new object[] { cc, tipo, exercicio, empresa, "" }, false, true));
        }

        //Devolve o saldo de uma determinada conta
        [ExcelDna.Integration.ExcelFunction(IsHidden = true, Category = "Eticadata - Centros de Custo", Description = "22256;22331")]
        public static double SaldoCc(string cc, string cnt, int mes1, int mes2, int tipo, string exercicio)
        {
            if (myIsInitialized == false)
            {
                return 0;
            }

            cnt = verificaValorCelula(cnt);

            // This follows the CreditoCc pattern with the balance code: FORMULA_SALDO() +
            // ABREV_CENTRO_CUSTO(), selector "1", and the account passed through
            // verificaValorCelula first.
            return Convert.ToDouble(objConfigMps.EvaluateFuncoesCcFc(FORMULA_SALDO() + ABREV_CENTRO_CUSTO(), 1.ToString(), new object[] { cc, cnt, mes1, mes2, tipo, exercicio }));
        }
        #endregion

        #endregion
    }

    #endregion
}
