using System;
using ExcelDna.Integration;
using Microsoft.Office.Interop.Excel;

namespace GalroTia
{
    public static partial class Eticadata
    {
        // Set by StartUp.AutoOpen or the ribbon's sign-in once the ERP company and year are open.
        public static bool myIsInitialized = false;
        public static global::Eticadata.Generics.configurador objConfigMps;
        public static bool myHasAddHandler = false;

        public static Application appExcel
        {
            get { return (Application)ExcelDnaUtil.Application; }
        }

        // Valor de uma célula sem espaços nas pontas; "" quando a célula está vazia.
        public static string verificaValorCelula(string valor)
        {
            return valor == null ? string.Empty : valor.Trim();
        }

        // À saída do Excel repõe o cálculo automático e o ecrã, que o botão explodir desliga.
        static void ShutDown(object sender, EventArgs e)
        {
            try
            {
                appExcel.Calculation = XlCalculation.xlCalculationAutomatic;
                appExcel.ScreenUpdating = true;
            }
            catch (Exception)
            {
                // O Excel já pode ter terminado.
            }
        }

        // Escreve a tabela devolvida pela fórmula da célula nas células que ela cobre; a célula
        // de origem fica com a fórmula.
        public static void ExplodeTable(int sheet, int row, int col)
        {
            Range celula = ((Worksheet)appExcel.Sheets[sheet]).Cells[row, col] as Range;
            if (!Convert.ToBoolean(celula.HasFormula))
            {
                return;
            }
            object[,] tabela = appExcel.Evaluate(celula.Formula) as object[,];
            if (tabela == null)
            {
                return;
            }
            int linha0 = tabela.GetLowerBound(0), coluna0 = tabela.GetLowerBound(1);
            for (int i = 0; i < tabela.GetLength(0); i++)
            {
                for (int j = 0; j < tabela.GetLength(1); j++)
                {
                    if (i > 0 || j > 0)
                    {
                        celula[i + 1, j + 1] = tabela[linha0 + i, coluna0 + j];
                    }
                }
            }
        }

        // Explode todas as células com fórmula de todas as folhas de cálculo (as folhas de gráfico
        // também contam em Sheets e são saltadas).
        public static void ExplodeTableAll()
        {
            for (int s = 1; s <= appExcel.Sheets.Count; s++)
            {
                Worksheet folha = appExcel.Sheets[s] as Worksheet;
                if (folha == null)
                {
                    continue;
                }
                Range usada = folha.UsedRange;
                for (int r = 1; r <= usada.Rows.Count; r++)
                {
                    for (int c = 1; c <= usada.Columns.Count; c++)
                    {
                        Range celula = usada[r, c] as Range;
                        if (Convert.ToBoolean(celula.HasFormula))
                        {
                            ExplodeTable(s, celula.Row, celula.Column);
                        }
                    }
                }
            }
        }
    }
}
