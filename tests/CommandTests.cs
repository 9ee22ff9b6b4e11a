using ExcelHost;
using Xunit;

namespace Tests
{
    /// <summary>The explode and calculate commands, run by name through the Excel stand-in.</summary>
    public class CommandTests
    {
        readonly Excel excel;

        public CommandTests()
        {
            // Sign-in must report nothing here, or the test fails before its body runs.
            Assert.Empty(Erp.AutoOpen());
            excel = new Excel(typeof(GalroTia.Eticadata).Assembly);
        }

        [Fact]
        public void ExplodeFillsTheSelectedTableAndPutsCalculationBack()
        {
            excel.Command("B2 =FromConsulta(\"Q1\", \"\", 0, \"2024\")");
            excel.Command("select B2");
            excel.Calculation = Excel.Manual;
            excel.ScreenUpdating = false;

            Assert.Empty(MessageBoxes.Capture(() => excel.Run("MyButtonERPv18ExplodeTable_Click")));

            // The query gives a header and three rows, which spill down from B2. The anchor cell
            // keeps its formula as a third field and shows the first header cell, while the other
            // cells hold values only. Removing \r lets the comparison hold whatever line ending
            // show uses.
            Assert.Equal("B2\tConta\t=FromConsulta(\"Q1\", \"\", 0, \"2024\")\nC2\tValor\nB3\t62\nC3\t100\nB4\t63\nC4\t40\nB5\t64\nC5\t7",
                excel.Command("show B2:C5").Replace("\r", ""));
            // Calculation was set to Manual above, yet the command is expected to end with it
            // Automatic and with screen updating back on.
            Assert.Equal(Excel.Automatic, excel.Calculation);
            Assert.True(excel.ScreenUpdating);
        }

        [Fact]
        public void ExplodeThatFailsShowsTheErrorAndPutsCalculationBack()
        {
            excel.Command("A1 x");
            excel.Calculation = Excel.Manual;
            // This formula passes the text in A1 where the other tests pass 0, so exploding it is
            // expected to fail.
            excel.Command("B2 =FromConsulta(\"Q1\", \"\", A1, \"2024\")");
            excel.Command("select B2");

            // Exactly one message box shows the error, and the checks below hold on this failing
            // path too.
            Assert.Single(MessageBoxes.Capture(() => excel.Run("MyButtonERPv18ExplodeTable_Click")));

            Assert.Equal(Excel.Automatic, excel.Calculation);
            Assert.True(excel.ScreenUpdating);
        }

        [Fact]
        public void ExplodeLeavesACellWithoutATableAsItIs()
        {
            excel.Command("A1 =Saldo(\"62\", 1, 3, 0, \"2024\")");
            excel.Command("select A1");

            Assert.Empty(MessageBoxes.Capture(() => excel.Run("MyButtonERPv18ExplodeTable_Click")));

            // Saldo yields the single value 40, so nothing spills and the neighbouring cells stay
            // empty.
            Assert.Equal("A1\t40\t=Saldo(\"62\", 1, 3, 0, \"2024\")\nB1\t\nA2\t\nB2\t", excel.Command("show A1:B2").Replace("\r", ""));
        }

        [Fact]
        public void CalculateExplodesTheTablesOfEveryWorksheetAndSkipsTheChartSheet()
        {
            excel.Command("A1 =FromConsultaInsere(\"Q1\", \"\", 0, \"2024\", FALSE, FALSE, 1, 2)");
            // Selecting a cell on Folha2 makes that the sheet the next cell command writes into.
            excel.Command("select Folha2!C3");
            excel.Command("C3 =FromConsulta(\"Q1\", \"\", 0, \"2024\")");
            excel.Command("select Folha1!A1");

            Assert.Empty(MessageBoxes.Capture(() => excel.Run("MyCalculateERPv18_Click")));

            // The last two arguments ask for data rows 1 to 2 with no header, so only 62 and 63
            // land in A1:B2.
            Assert.Equal("A1\t62\t=FromConsultaInsere(\"Q1\", \"\", 0, \"2024\", FALSE, FALSE, 1, 2)\nB1\t100\nA2\t63\nB2\t40",
                excel.Command("show A1:B2").Replace("\r", ""));
            excel.Command("select Folha2!A1");
            // The table anchored at C3 (a header, then three rows) ends at row 6 with 64/7.
            Assert.Equal("C6\t64\nD6\t7", excel.Command("show C6:D6").Replace("\r", ""));
        }
    }
}
